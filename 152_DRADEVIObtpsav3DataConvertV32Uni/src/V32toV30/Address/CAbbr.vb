' Converts address book abbreviation entries from V32 to V30 along two separate paths.
' CreateCollection, MoveCollection and ConvertItem go through V31: they hand the V32 data to the
' V32-to-V31 converter and pass its result to V31-to-V30. The Convert overloads skip V31 and copy
' properties by reflection onto a defaulted V30 object. The two paths can therefore give different
' results wherever the V31 hops do more than a property copy.
Namespace V32toV30.Address
    ''' <summary>略称 変換部品</summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' アドレス帳 略称 の要素を変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim result As DataObjectV30.Device.Address.CAbbrCollection
            Dim wkV31 As DataObjectV31.Device.Address.CAbbrCollection

            wkV31 = DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)
            result = DataConvertV32.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(wkV31)

            Return result
        End Function

        ''' <summary>
        ''' アドレス帳 略称 の要素を複写
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <returns>変換数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, ByRef destList As DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Dim wkV31 As DataObjectV31.Device.Address.CAbbrCollection

            ' Only the V31-to-V30 converter offers a move, so the source is first converted into a
            ' whole new V31 collection. The count and the writes into destList from intStartIndex
            ' both come from that call.
            wkV31 = DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.CreateCollection(sourceList)
            Return DataConvertV32.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(wkV31, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' アドレス略称のTo通常略称 変換関数
        ''' </summary>
        ''' <param name="source">変換元アドレス略称情報</param>
        ''' <param name="dest">変換先アドレス略称情報</param>
        ''' <returns>変換先 略称</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, ByRef dest As DataObjectV30.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim wk As DataObjectV32.Device.Address.CAbbr = DirectCast(source, DataObjectV32.Device.Address.CAbbr)
            Dim wkA As DataObjectV30.Device.Address.CAbbr
            Dim wkV31 As DataObjectV31.Device.Address.CAbbr
            ' The V31 hop gets a Nothing destination, so only the final hop receives the caller's
            ' dest.
            Dim wkD As DataObjectV31.Device.Address.CAbbr = Nothing

            wkV31 = DataConvertV32.UnityToUnity.V32toV31.Address.CAbbr.ConvertItem(wk, wkD)
            wkA = DataConvertV32.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(wkV31, dest)

            Return wkA
        End Function

        ''' <summary>
        ''' アドレス略称コレクションのTo通常略称コレクション 変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元アドレス略称コレクション情報</param>
        ''' <returns>変換先 略称コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As DataObjectV30.Device.Address.CAbbrCollection
            Dim result As New DataObjectV30.Device.Address.CAbbrCollection

            ' Each element goes to the single-item Convert overload below, which is chosen by the
            ' CAbbr element type. The result keeps the source order and has one entry per source
            ' element.
            For Each source As DataObjectV32.Device.Address.CAbbr In sourceList
                result.Add(Convert(source))
            Next

            Return result
        End Function
        ''' <summary>
        ''' アドレス略称のTo通常略称 変換関数
        ''' </summary>
        ''' <param name="source">変換元アドレス略称情報</param>
        ''' <returns>変換先 略称</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV32.Device.Address.CAbbr) As DataObjectV30.Device.Address.CAbbr
            Dim wkObj As Object
            Dim wkDest As New DataObjectV30.Device.Address.CAbbr

            ' Defaults go in first, so the reflection copy writes over them; anything the copy
            ' leaves untouched keeps its default.
            wkDest.SetDefault(True)
            wkObj = wkDest
            ' wkObj is an Object-typed variable that holds the same instance as wkDest, matching
            ' the parameter type Transfer takes.
            CTransferByReflection.Transfer(source, wkObj)

            ' EditFlag is set after the reflection copy, so the value from GetEditFlag replaces
            ' whatever the copy put there.
            wkDest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return wkDest
        End Function

    End Class
End Namespace
