' Exposes the V23-to-V30 IP filtering conversions here by passing each call, arguments unchanged,
' to the same-named method in v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering, so
' results and exceptions come from that converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V23toV30.Admin

    ''' <summary>
    ''' Convert IPFiltering Admin
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef and is forwarded as the same variable, so if the delegate reassigns it
        ''' through a ByRef parameter, the caller's variable changes too.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        End Function
    End Class

End Namespace
