' Upgrades IP filtering settings and filtering address ranges from V20 straight to V50 through
' three chained converters: V20→V23, V23→V30 and V30→V50. They are evaluated innermost first,
' because each stage takes the previous version's type. Both intermediate stages receive Nothing
' as their destination.
Namespace V20toV50.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        Return v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Address ranges take no destination at any stage, so the V50 object is available only from
    ''' the return value.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
    As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function
End Class
End Namespace
