' Converts v2 IP filtering settings and filtering address ranges to the V50 model in three hops:
' V20 to V23 with v2.DataConvertV23, V23 to V30 with v3.DataConvertV30, then V30 to V50 with
' v4.DataConvertV65. Only the last hop receives the caller's dest.
Namespace V20toV50.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        ' Both intermediate hops are called with Nothing as destination, so oDestV23 and oDestV30
        ' are converter results rather than caller objects.
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(oDestV23, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(oDestV30, dest)
    End Function
    ''' <summary>
    ''' Has no destination parameter; the first two hops are nested in one expression, so the V23
    ''' range exists only as an argument.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim oDestV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
        Return v4.DataConvertV65.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(oDestV30)
    End Function
End Class
End Namespace
