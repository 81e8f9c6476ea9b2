Namespace V20toV32.Admin
    Public Class CIPFiltering
        Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            Return V30toV32.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range list takes no destination at any stage, so each stage's result
            ' becomes the next stage's only input.
            Return V30toV32.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class

End Namespace
