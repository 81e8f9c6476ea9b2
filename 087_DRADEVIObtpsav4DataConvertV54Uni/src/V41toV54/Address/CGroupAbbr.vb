Namespace V41toV54.Address
''' <summary>
''' Converts group destinations: same-named members by reflection, the edit flag through the shared mapping.
''' </summary>
Public Class CGroupAbbr
    Public Shared Function Convert(ByVal Obj As DataObjectV41.Device.Address.CGroupAbbrCollection) As DataObjectV54.Device.Address.CGroupAbbrCollection
        Dim result As New DataObjectV54.Device.Address.CGroupAbbrCollection
        For Each source As DataObjectV41.Device.Address.CGroupAbbr In Obj
            Dim dest As New DataObjectV54.Device.Address.CGroupAbbr
            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            result.Add(dest)
        Next
        Return result
    End Function
End Class
End Namespace
