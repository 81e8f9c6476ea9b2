' Converts IP filtering settings from V50 to V20 by calling the V50-to-V30, V30-to-V23 and
' V23-to-V20 converters in turn. The first two stages get Nothing and create new objects; the
' caller's dest is passed only to the last stage.
Imports v2_Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v3_Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v4_Device = DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V50toV20.Admin
    Public Class CIPFiltering
        Public Overloads Shared Function ConvertItem(ByVal source As v4_Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As v2_Device.AdminSetting.Network.CIPFiltering) As v2_Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                    UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                            UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Overloads Shared Function ConvertList(ByVal sourceList As v4_Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2_Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address-range list follows the same chain, innermost call first. It takes no
            ' dest and returns what the V23-to-V20 stage produces.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
            UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
            UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function

    End Class
End Namespace
