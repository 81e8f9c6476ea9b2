' Exposes the V23-to-V30 IP filtering conversions under this namespace by forwarding each call,
' with its arguments unchanged, to the same-named method in DataConvertV30.UnityToUnity and
' returning that method's result.
Namespace V23toV30.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is ByRef and is passed on ByRef, so any object the callee assigns to it reaches the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
