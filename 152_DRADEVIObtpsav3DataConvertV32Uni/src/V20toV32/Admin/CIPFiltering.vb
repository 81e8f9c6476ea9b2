' Upgrades IP filtering settings from v2.0 to v3.2 by nesting the v2.0-to-v2.3, v2.3-to-v3.0 and
' v3.0-to-v3.2 converters, so each stage's output is the next stage's input.
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports v2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v3_2 = DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V20toV32.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' v2.0 item class convert into v3.2 item class.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As v3_2.AdminSetting.Network.CIPFiltering) As v3_2.AdminSetting.Network.CIPFiltering
            ' Only the last stage gets the caller's dest, and the earlier stages are passed
            ' Nothing.
            Return V30toV32.Admin.CIPFiltering.ConvertItem( _
                V23toV30.Admin.CIPFiltering.ConvertItem( _
                    V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' Convert IPv4 address filtering setting from Unity data object v2.0 to v3.2.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v2Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As v3_2.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No stage takes a destination for the address range, so the v3.2 result is just the
            ' final stage's return value.
            Return V30toV32.Admin.CIPFiltering.ConvertList( _
                    V23toV30.Admin.CIPFiltering.ConvertList( _
                    V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class
End Namespace
