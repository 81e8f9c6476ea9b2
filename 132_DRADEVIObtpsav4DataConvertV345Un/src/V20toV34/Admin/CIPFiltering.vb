' IP filtering settings are converted from v2 to v34 by passing each value through the v2 to v23,
' v23 to v30 and v30 to v34 converters, each stage's output feeding the next.
Namespace V20toV34.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            ConvertItem = V30toV34.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' ConvertList takes no destination at any stage. The address-range result is whatever
            ' the v30 to v34 stage returns.
            ConvertList = V30toV34.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class

End Namespace
