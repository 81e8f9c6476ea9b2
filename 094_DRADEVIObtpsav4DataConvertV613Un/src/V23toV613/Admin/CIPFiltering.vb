' Converts V23 network IP-filtering settings and filtering address ranges to V613 through a V30
' intermediate. The v3 converter runs first, and its result is passed directly to the v4
' converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network

Namespace V23toV613.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Unlike ConvertItem, neither stage takes a destination, so the returned V613 range is
            ' whatever the second stage creates.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))

        End Function

    End Class

End Namespace
