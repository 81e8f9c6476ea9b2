' Converts V2.3 IP-filtering settings and filtering address ranges to V3.1 by chaining the
' V23ToV30 and V30toV31 converters. The first stage gets Nothing as its destination, and its
' return value is what the second stage reads.
Namespace V23toV31.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            Return V30toV31.Admin.CIPFiltering.ConvertItem(V23ToV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return V30toV31.Admin.CIPFiltering.ConvertList(V23ToV30.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class
End Namespace
