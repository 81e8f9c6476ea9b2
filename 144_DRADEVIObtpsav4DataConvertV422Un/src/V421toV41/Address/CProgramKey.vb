' Converts program-key entries from V421 to V41 by defaulting a new V41 object, copying members by
' reflection through CTransferByReflection.Transfer, and then mapping the edit flag. The
' collection overload converts every entry in order.
Namespace V421toV41.Address
Public Class CProgramKey

#Region "Methods"


    ''' <summary>
    ''' リストの一括変換
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CProgramKeyCollection) As DataObjectV41.Device.Address.CProgramKeyCollection
        Dim list As New DataObjectV41.Device.Address.CProgramKeyCollection

        For Each tmpSourceProgramKey As DataObjectV421.Device.Address.CProgramKey In sourceList
            list.Add(DataConvertV421.UnityToUnity.V421toV41.Address.CProgramKey.Convert(tmpSourceProgramKey))
        Next
        Return list

    End Function

    ''' <summary>
    ''' アイテムの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CProgramKey) As DataObjectV41.Device.Address.CProgramKey

        Dim dest As New DataObjectV41.Device.Address.CProgramKey
        ' SetDefault runs before the transfer, so members the transfer leaves unwritten keep their
        ' defaults. EditFlag is written last, so its mapped value wins.
        dest.SetDefault(True)

        Dim destObj As Object = dest
        CTransferByReflection.Transfer(source, destObj)

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

#End Region

End Class
End Namespace
