' Converts IP filtering settings and their address-range parameter from V3.1 to V2.3. The
' V3.1→V3.0 converter runs first, and its result is fed to the V3.0→V2.3 converter.
Namespace V31toV23.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' The V3.0 object is built with no destination. The caller's dest goes only to the
            ' V2.3 step, and unlike the weekly-timer conversions, nothing is created here when
            ' dest is Nothing.
            Dim destV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(destV30, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' destList is the intermediate V3.0 range, not a list supplied by the caller.
            Dim destList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DataConvertV31.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(destList)
        End Function
    End Class
End Namespace
