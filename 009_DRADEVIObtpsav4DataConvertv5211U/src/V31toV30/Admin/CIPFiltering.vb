' Converts v3.1 IP filtering settings and filtering address ranges to v3.0 by passing each call
' straight to the matching method of v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering
' and returning its result.
Namespace V31toV30.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
End Class
End Namespace
