' Converts V23 IP-filtering admin settings to V612 by passing them through the V23→V30 and then
' the V30→V612 CIPFiltering converters, returning the second result.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace V23toV612.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
                            , ByRef dest As v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering

            'V23→V30
            Dim oV30CIPFiltering As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The first hop gets Nothing as destination; the caller's ByRef dest is used only by
            ' the V30→V612 hop.
            oV30CIPFiltering = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            'V30→V612
            ConvertItem _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CIPFiltering.ConvertItem(oV30CIPFiltering, dest)

        End Function

        ''' <summary>
        ''' ConvertList takes a single address-range object and has no destination parameter, so the
        ''' caller gets the V612 range only through the return value.
        ''' </summary>
        Public Shared Function ConvertList _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            'V23→V30
            Dim oV30CFilteringAddressRange As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            oV30CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

            'V30→V612
            ConvertList _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CIPFiltering.ConvertList(oV30CFilteringAddressRange)

        End Function

    End Class

End Namespace
