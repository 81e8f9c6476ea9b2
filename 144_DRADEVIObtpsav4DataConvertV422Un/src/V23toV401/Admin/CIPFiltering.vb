' Converts V23 IP filtering settings and filtering address ranges to V401 by handing each call
' straight to the DataConvertV401 V23toV401 converter, with no intermediate version and no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter
Namespace V23toV401.Admin
    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering

            ' Unlike the V40 path, source goes to the converter directly rather than through a V30
            ' object.
            Return v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class
End Namespace
