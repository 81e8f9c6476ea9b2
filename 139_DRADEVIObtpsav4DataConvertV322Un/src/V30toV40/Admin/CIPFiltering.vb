' Converts V30 network IP-filtering settings to V40 by passing each call to CIPFiltering under
' DataConvertV40.UnityToUnity. ConvertItem maps the whole setting into a ByRef destination.
' ConvertList returns the V40 CFilteringAddressRange that the target produces from one V30 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace V30toV40.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(source)
    End Function

End Class
End Namespace
