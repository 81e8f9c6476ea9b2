' Converts IP filtering settings and their address-range parameter from v2.3 to v3.4 in two steps:
' first to the v3.0 form through V23toV30, then to v3.4 through V30toV34.
Namespace V23toV34.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Unlike ConvertItem, this takes no destination. The v3.4 address-range object is whatever
        ''' the V30toV34 ConvertList returns for the intermediate.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
