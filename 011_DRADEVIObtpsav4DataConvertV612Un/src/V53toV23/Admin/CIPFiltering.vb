' Converts V53 IP filtering settings and filtering address ranges to V23. Each passes through the
' V53-to-V30 converter and then the V30-to-V23 converter in the DataConvertV30 namespace.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim s As DataObjectV53.Device.AdminSetting.Network.CIPFiltering = source
            ' Only the second hop receives dest. So the caller's object is filled or replaced, if
            ' at all, by the V30-to-V23 converter.
            Dim v30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertV612.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(s, Nothing)
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v30, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is involved here. The V23 range is whatever the second converter
            ' returns.
            Dim list30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV612.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(list30)
        End Function

    End Class
End Namespace
