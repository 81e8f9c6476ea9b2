
' Converts V3.0 network IP filtering settings and their address-range parameters into V4.0 objects
' through direct calls to the DataConvertV40 converter.
Namespace V30toV40.Admin
    ''' <summary>
    ''' Forwards to the v4 DataConvertV40 class of the same name.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts one address-range object on its own. There is no destination argument, so the
        ''' result comes only from the return value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class
End Namespace
