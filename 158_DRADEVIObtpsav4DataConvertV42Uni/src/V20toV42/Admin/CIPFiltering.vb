' Converts v2 IP-filtering settings and address ranges to V4.2 by running them through V20toV23,
' V23toV30 and V30toV42 converters in that order. Each stage consumes the previous stage's return
' value.
Imports DRADEVIO.bt.psa.v4

Namespace V20toV42.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            ' The V2.3 and V3.0 destinations start as Nothing; the next stage is given each call's
            ' return value, not these variables.
            Dim objIPFiltering23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objIPFiltering30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Return DataConvertV42.UnityToUnity.V30toV42.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, objIPFiltering23), objIPFiltering30), dest)
        End Function

        ''' <summary>
        ''' No destination is involved here, so each stage's returned range object goes straight
        ''' into the next stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV42.UnityToUnity.V30toV42.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class
End Namespace
