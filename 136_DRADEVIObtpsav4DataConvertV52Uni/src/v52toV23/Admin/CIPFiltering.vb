' Converts IP filtering settings from the V52 data model to V23 by chaining two converters, V52 to
' V30 and then V30 to V23. Neither method copies fields itself; the V30 object exists only as an
' intermediate between the two steps.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace v52toV23.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        ' Nothing is passed as the V30 destination, so the caller's dest reaches only the
        ' V30-to-V23 step, and that step produces the returned object.
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DataConvertV52.UnityToUnity.v52toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV52.UnityToUnity.v52toV30.Admin.CIPFiltering.ConvertList(sourceList))
    End Function
End Class
End Namespace
