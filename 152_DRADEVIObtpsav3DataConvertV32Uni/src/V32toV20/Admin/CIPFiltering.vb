' The V32 IP filter and its address range list are passed through the V32-to-V30 and V30-to-V23
' converters and then to the V23-to-V20 converter, with no state kept here.
Namespace V32toV20.Admin
    ''' <summary>
    ''' Converts the V32 IP filter to V20 through V30 and V23.
    ''' </summary>
    Public Class CIPFiltering

        Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The inner steps receive Nothing as their destination, so only the final step gets
            ' the caller's dest.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tempSource, dest)
        End Function

        Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range list goes through the same three converters, each one's output feeding the
            ' next.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace
