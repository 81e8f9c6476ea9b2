' Converts IP filtering settings and address ranges from V2.3 to V5.3 by chaining DataConvertV30's
' V23toV30 conversion into DataConvertV74's V30toV53 conversion and returning the V5.3 result.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV53.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' The V3.0 step gets Nothing as its destination, so the caller's dest is used only by
            ' the V5.3 step.
            Return DataConvertV74.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV74.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class
End Namespace
