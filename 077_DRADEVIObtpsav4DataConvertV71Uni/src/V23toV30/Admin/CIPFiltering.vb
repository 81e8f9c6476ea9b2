' Converts V23 IP filtering settings and address ranges to V30 by passing each call directly to
' the matching v3 V23toV30 converter.
Namespace V23toV30.Admin

    ''' <summary>
    ''' CIPFiltering の概要の説明です
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Takes a single address range with no destination, so the v3 converter alone builds
            ' the result.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class

End Namespace
