' Upgrades version 2 IP filtering settings straight to version 5 by chaining three converters,
' each from its own library: 2.0 to 2.3, then 2.3 to 3.0, then 3.0 to 5.0. Only the last step
' receives the caller's destination; the first two are given Nothing.
Namespace V20toV50.Admin
    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            Return v4.DataConvertV53.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' The address-range path takes no destination at any step and returns whatever the 3.0 to
        ''' 5.0 step yields.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v4.DataConvertV53.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class

End Namespace
