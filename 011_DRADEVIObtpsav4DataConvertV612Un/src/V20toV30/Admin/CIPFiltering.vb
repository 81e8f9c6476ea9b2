' Converts v2.0 IP filtering settings and their address-range lists to v3.0. It chains the
' v2.0-to-v2.3 converter with the V23toV30 converter and keeps no state of its own.
Option Strict On
Option Explicit On


Namespace V20toV30.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim oV23ResultSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The intermediate item starts as Nothing and takes the first stage's return value
            ' before dest reaches the second stage.
            oV23ResultSource = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, oV23ResultSource)

            Return DataConvertV612.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(oV23ResultSource, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim oV23ResultSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The v2.3 range list returned by the first stage is the only input the second stage
            ' receives.
            oV23ResultSource = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            Return DataConvertV612.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(oV23ResultSource)
        End Function

    End Class

End Namespace
