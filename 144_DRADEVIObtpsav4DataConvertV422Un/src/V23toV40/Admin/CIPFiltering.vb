' Converts V23 IP filtering settings and their address ranges to V40 by chaining the V23-to-V30
' converter into the V30-to-V40 one; both methods are stateless pass-throughs.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Namespace V23toV40.Admin
    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            ' The first step gets Nothing as its destination, so only the caller's dest is handed
            ' to the final V30-to-V40 step.
            Return v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))

        End Function

    End Class
End Namespace
