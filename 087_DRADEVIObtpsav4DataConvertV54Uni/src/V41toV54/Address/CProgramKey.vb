Namespace V41toV54.Address
''' <summary>
''' Converts program keys: same-named members by reflection, the edit flag through the shared mapping.
''' </summary>
Public Class CProgramKey
    Public Shared Function Convert(ByVal Obj As DataObjectV41.Device.Address.CProgramKeyCollection) As DataObjectV54.Device.Address.CProgramKeyCollection
        Dim result As New DataObjectV54.Device.Address.CProgramKeyCollection
        For Each source As DataObjectV41.Device.Address.CProgramKey In Obj
            Dim dest As New DataObjectV54.Device.Address.CProgramKey
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            result.Add(dest)
        Next
        Return result
    End Function
End Class
End Namespace
