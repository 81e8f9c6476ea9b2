' Converts IP filtering settings and filtering address ranges from V32 to V23 by passing each
' through a V32-to-V30 step and then a V30-to-V23 step.
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV23.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
           ) As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate V30 object is made with Nothing as its destination; the caller's
            ' dest is used only by the V30-to-V23 step.
            Return V30toV23.Admin.CIPFiltering.ConvertItem(V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
          ) As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return V30toV23.Admin.CIPFiltering.ConvertList(V32toV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace
