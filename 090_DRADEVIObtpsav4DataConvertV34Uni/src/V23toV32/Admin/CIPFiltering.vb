' Upgrades IP filtering settings from the V23 data objects to V32 by chaining two existing
' converters. Each call runs the V23-to-V30 step first and feeds its result straight into the
' V30-to-V32 step, keeping no intermediate object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) _
        As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' The first stage gets Nothing as its V30 destination, so the caller's dest reaches
            ' only the second stage, and that stage's result is returned.
            Return _
                DataConvertV34.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem( _
                DataConvertV34.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                dest)
        End Function

        Public Shared Function ConvertList( _
        ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
        ) As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return _
              DataConvertV34.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList( _
              DataConvertV34.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))

        End Function
    End Class

End Namespace
