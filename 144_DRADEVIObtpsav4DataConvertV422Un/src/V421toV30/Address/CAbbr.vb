' Converts abbreviation entries from V421 to V30 by two routes. The region methods chain V421toV31
' and then V31toV30, so every field rule comes from those two stages. The Convert overloads go
' straight from V421 to V30: each item gets a new V30 object with defaults set, and
' CTransferByReflection.Transfer receives the source and that object. The edit flag is then set
' through V421toV30.Common.CCommon.GetEditFlag. The collection overload of Convert simply calls
' the item overload once per entry.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V31toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV30
Imports V421toV31 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV31


Namespace V421toV30.Address
    Public Class CAbbr

#Region " Public Methods "

        ''' <summary>
        ''' 短縮CreateCollection
        ''' </summary>
        ''' <param name="sourceList">変換元List</param>
        ''' <returns>変換先List</returns>
        Public Shared Function CreateCollection(ByVal sourceList As V421.Device.Address.CAbbrCollection) As V30.Device.Address.CAbbrCollection
            ' The V31 collection is a throwaway intermediate between the two stages.
            Dim reList As V31.Device.Address.CAbbrCollection = V421toV31.Address.CAbbr.CreateCollection(sourceList)

            CreateCollection = V31toV30.Address.CAbbr.CreateCollection(reList)
        End Function 'CreateCollection

        ''' <summary>
        ''' 短縮MoveCollection
        ''' </summary>
        ''' <param name="sourceList">変換元List</param>
        ''' <param name="destList">変換先List</param>
        ''' <param name="intStartIndex">変換開始位置</param>
        ''' <returns>変換数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V421.Device.Address.CAbbrCollection, ByRef destList As V30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list becomes V31 first, and only the second stage receives
            ' intStartIndex and destList.
            Dim reList As V31.Device.Address.CAbbrCollection = V421toV31.Address.CAbbr.CreateCollection(sourceList)

            MoveCollection = V31toV30.Address.CAbbr.MoveCollection(reList, destList, intStartIndex)
        End Function 'MoveCollection

        ''' <summary>
        ''' 短縮アイテム変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先 ※Nothingを指定してください。</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertItem(ByVal source As V421.Device.Address.CAbbr, ByRef dest As V30.Device.Address.CAbbr) As V30.Device.Address.CAbbr
            ' Nothing as the V31 destination means the intermediate item is never a caller object.
            ' The caller's dest is used only by the V31toV30 stage.
            Dim reStr As V31.Device.Address.CAbbr = V421toV31.Address.CAbbr.ConvertItem(source, Nothing)

            ConvertItem = V31toV30.Address.CAbbr.ConvertItem(reStr, dest)
        End Function

#End Region 'Public

        ''' <summary>
        ''' Unlike the region methods, this overload skips the V31 stage entirely. An empty
        ''' sourceList yields an empty new collection, while a sourceList of Nothing makes For Each
        ''' throw.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As V421.Device.Address.CAbbrCollection) As V30.Device.Address.CAbbrCollection
            Dim obj As V30.Device.Address.CAbbrCollection = New V30.Device.Address.CAbbrCollection
            Dim child As V421.Device.Address.CAbbr
            ' Items are added in source order, one converted item for each source item.
            For Each child In sourceList
                obj.Add(Convert(child))
            Next
            Convert = obj
        End Function

        ''' <summary>
        ''' The V421 item is mapped directly to a fresh V30 item, without going through V31.
        ''' </summary>
        Public Shared Function Convert(ByVal source As V421.Device.Address.CAbbr) As V30.Device.Address.CAbbr
            Dim dest As New V30.Device.Address.CAbbr
            Dim [cobj] As Object

            ' Defaults are set before the transfer, so anything Transfer writes lands on top of
            ' them instead of being reset afterwards.
            dest.SetDefault(True)
            [cobj] = dest

            ' dest is handed over as an Object-typed variable, cobj, which is declared as Object.
            CTransferByReflection.Transfer(source, [cobj])
            ' EditFlag is assigned last, so the value from GetEditFlag wins over whatever the
            ' transfer left in that field.
            dest.EditFlag = V421toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Convert = dest

        End Function 'Convert

    End Class 'CAbbr
End Namespace
