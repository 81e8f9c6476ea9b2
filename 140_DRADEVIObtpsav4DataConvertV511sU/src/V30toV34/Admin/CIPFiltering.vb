
' Maps v30 IP filtering settings and filtering address ranges to v34 types through the class of
' the same name under DataConvertV34.UnityToUnity. It has no logic of its own.
Namespace V30toV34.Admin
    ''' <summary>
    ''' Forwards to the v4 DataConvertV34 class of the same name.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' One v30 CFilteringAddressRange goes in and one v34 CFilteringAddressRange comes out.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class
End Namespace
