' Converts the v2.3 network IP filtering setting and its address-range parameter to v5.5, passing
' each through the V23toV30 converter and then the V30toV55 converter. The v3.0 object lives only
' for the duration of the call.
Namespace V23toV55.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            Dim intermediateItem As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CIPFiltering.ConvertItem(intermediateItem, dest)
        End Function

        ''' <summary>
        ''' No destination is taken at either stage, so the result is whatever the V30toV55
        ''' ConvertList returns, with no caller object reused.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim intermediateItem As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return v4.DataConvertV55.UnityToUnity.V30toV55.Admin.CIPFiltering.ConvertList(intermediateItem)
        End Function
    End Class
End Namespace
