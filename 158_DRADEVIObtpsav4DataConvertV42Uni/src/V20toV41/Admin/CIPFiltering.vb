' Forwards v2.0 IP filtering settings and filtering address ranges to the DataConvertV41 V20toV41
' converter, which returns v4.1 objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V20toV41.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Device.AdminSetting.Network.CIPFiltering) As Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' There is no destination argument, so the address range comes back only as the return
        ''' value of the forwarded call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
