' Converts network IP-filtering settings and their address-range parameter from V23 to V70 by way
' of V30. Each method calls the V23toV30 converter and feeds its result to the V30toV70 one.
Imports DRADEVIO.bt.psa
Namespace V23toV70.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertList has no destination parameter, so its result is whatever the V30toV70
        ''' ConvertList returns for the intermediate object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v4.DataConvertV70.UnityToUnity.V30toV70.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class
End Namespace
