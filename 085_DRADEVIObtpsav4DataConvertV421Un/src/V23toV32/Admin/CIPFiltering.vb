' Converts IP filtering settings from the V23 data objects to the V32 ones by chaining two
' existing converters, V23 to V30 and then V30 to V32. The V30 object exists only as a local
' intermediate, and both the single settings object and the address-range collection take this
' path.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V23toV32.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' The first stage gets Nothing as its V30 destination. Only the second stage receives the
        ''' caller's dest, and that stage's result is what is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            Dim tmp23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            Dim ret32 As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            Dim obj30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim objTmp30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(obj30, dest)

            Return ret32
        End Function

        ''' <summary>
        ''' No destination is taken here, and the returned V32 range is whatever the V30-to-V32
        ''' ConvertList produces.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim ret32 As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim obj30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(obj30)

            Return ret32
        End Function

    End Class

End Namespace
