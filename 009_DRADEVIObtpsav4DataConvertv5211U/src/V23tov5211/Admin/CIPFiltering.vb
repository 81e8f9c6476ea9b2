' Converts V23 IP filtering settings and filtering address ranges to v5211 by chaining the
' V23-to-V30 converter into the V30-to-v5211 one.
Namespace V23tov5211.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

        ' Nothing as the V30 destination keeps dest out of the first hop.
        Return V30tov5211.Admin.CIPFiltering.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' The V30 range from the first hop is the second hop's only input.
        Return V30tov5211.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
    End Function

End Class
End Namespace
