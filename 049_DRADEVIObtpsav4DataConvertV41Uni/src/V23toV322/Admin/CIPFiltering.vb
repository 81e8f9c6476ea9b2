' Converts V23 IP filtering settings to V322 in two hops. Both the whole setting and a single
' address range are first converted to the V40 model with DataConvertV41's V23toV40 converter.
' That V40 result is then converted with DataConvertV41's V40toV322 converter.
Namespace V23toV322.Admin
    Public Class CIPFiltering

        '基本
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering _
                                           ) As psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            ' objV40Dest starts as Nothing, so the first hop builds its own V40 object. The code
            ' feeds that call's return value, not objV40Dest, into the second hop.
            Dim objV40Dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objV40 As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            objV40 = DataConvertV41.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(source, objV40Dest)
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(objV40, dest)
        End Function
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objV40 As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            objV40 = DataConvertV41.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(source)
            Return DataConvertV41.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(objV40)
        End Function
    End Class
End Namespace
