' Converts V23 IP filtering settings and filtering address ranges to V32 in two hops: first
' through the V23toV30 converter, then through the V30toV32 converter. The V30 object is only an
' intermediate, and the V32 output depends on both stages.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports CIPFiltering_v23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
Imports CIPFiltering_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
Imports CIPFiltering_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
Imports CFilteringAddressRange_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports CFilteringAddressRange_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

Namespace V23toV32.Admin
Public Class CIPFiltering

#Region "Convert to V32"
    Public Shared Function ConvertItem(ByVal source As CIPFiltering_v23, ByRef dest As CIPFiltering_v32) As CIPFiltering_v32
        Dim objV30 As CIPFiltering_v30 = Nothing

        ' objV30 starts as Nothing and is passed as the destination, so the first stage gets no
        ' existing object to fill. Its return value is what moves on to the V30toV32 stage.
        objV30 = V23toV30.Admin.CIPFiltering.ConvertItem(source, objV30)

        Return V30toV32.Admin.CIPFiltering.ConvertItem(objV30, dest)
    End Function

    ''' <summary>
    ''' There is no destination parameter here; the V32 range is only what the second stage returns.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As CFilteringAddressRange) As CFilteringAddressRange_v32
        Dim objV30 As CFilteringAddressRange_v30 = Nothing

        objV30 = V23toV30.Admin.CIPFiltering.ConvertList(source)

        Return V30toV32.Admin.CIPFiltering.ConvertList(objV30)
    End Function

#End Region

End Class
End Namespace
