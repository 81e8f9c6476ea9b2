' Converts IP filtering settings and their address-range data from V32 to V23 by feeding the
' V32-to-V30 result into the V30-to-V23 converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V32toV23.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        '(V32->V30)->V30->(V30->V23)->V23
        Return V30toV23.Admin.CIPFiltering.ConvertItem(V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Overloads Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        '(V32->V30)->V30->(V30->V23)->V23
        Return V30toV23.Admin.CIPFiltering.ConvertList(V32toV30.Admin.CIPFiltering.ConvertList(sourceList))
    End Function
End Class
End Namespace
