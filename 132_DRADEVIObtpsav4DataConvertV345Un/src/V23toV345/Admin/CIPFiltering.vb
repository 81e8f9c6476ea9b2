' Converts V23 IP-filtering settings to V345 by running the V23toV30 converter and then the
' V30toV345 converter. This applies both to a whole filtering object and to an address-range list.
Namespace V23toV345.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As psa.v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering) As psa.v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering
            Dim objSource As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            Dim objDest As psa.v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            Dim objV30Dest As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' The V30 destination is Nothing going in, so the intermediate is taken from the
            ' return value. dest then flows ByRef into the V345 step.
            objV30Dest = V23toV30.Admin.CIPFiltering.ConvertItem(objSource, objV30Dest)
            objDest = V30toV345.Admin.CIPFiltering.ConvertItem(objV30Dest, dest)

            Return (objDest)
        End Function

        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objV345 As psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range list is converted to V30 inline in the declaration, then passed straight
            ' to the V345 list converter.
            Dim objV30 As psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(source)
            objV345 = V30toV345.Admin.CIPFiltering.ConvertList(objV30)
            Return (objV345)
        End Function

    End Class
End Namespace
