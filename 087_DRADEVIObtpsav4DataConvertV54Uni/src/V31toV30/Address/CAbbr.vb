' Converts v3.1 address book entries back to the v3.0 form. CreateCollection, MoveCollection and
' ConvertItem pass straight through to the v3.1 converter library. The two Convert overloads do
' their own work: the collection overload sends each entry through the single-entry one, which
' copies fields by reflection and then maps the edit flag.
Namespace V31toV30.Address

    Public Class CAbbr

#Region "Define"

#End Region

#Region "Create Unity Objects"

#End Region

#Region "Convert"

        ''' <summary>コレクション変換</summary>
        ''' <remarks>コレクションは新規作成</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.CreateCollection(sourceList)
        End Function

        ''' <summary>コレクション変換</summary>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV30.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>変換処理（スタティック）</summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.Address.CAbbr, ByRef dest As v3.DataObjectV30.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Address.CAbbr.ConvertItem(source, dest)
        End Function

        ''' <summary>コレクション</summary>
        Public Shared Function Convert(ByVal sourceList As v3.DataObjectV31.Device.Address.CAbbrCollection) As v3.DataObjectV30.Device.Address.CAbbrCollection
            ' Entries are converted one by one, in source order, into a new v3.0 collection.
            Dim destList As New v3.DataObjectV30.Device.Address.CAbbrCollection
            For Each objSource As v3.DataObjectV31.Device.Address.CAbbr In sourceList
                destList.Add(CAbbr.Convert(objSource))
            Next
            Return destList
        End Function

        ''' <summary>アドレス帳１件</summary>
        Public Shared Function Convert(ByVal source As v3.DataObjectV31.Device.Address.CAbbr) As v3.DataObjectV30.Device.Address.CAbbr
            Dim dest As New v3.DataObjectV30.Device.Address.CAbbr
            ' The new entry is put through SetDefault(True) before the reflection copy fills it
            ' from the v3.1 entry.
            dest.SetDefault(True)
            Dim oDest As Object = dest

            Call CTransferByReflection.Transfer(source, oDest)
            ' The flag is set after the copy, so the returned entry carries the mapped v3.0 value
            ' whatever the copy wrote there.
            dest.EditFlag = v4.DataConvertV54.UnityToUnity.V31toV30.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

#End Region

    End Class

End Namespace
