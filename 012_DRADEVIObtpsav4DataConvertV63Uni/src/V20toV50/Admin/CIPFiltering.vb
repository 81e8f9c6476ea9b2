' Converts v2 plugin IP filtering settings and filtering address ranges to V50 data objects by
' chaining three converters: V20 to V23, V23 to V30, then V30 to V50. The first two stages get
' Nothing as their target, so the caller's dest reaches only the final V30-to-V50 step.
Imports Plugin = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50.Admin

    Public Class CIPFiltering
        Public Sub New()

        End Sub

        Public Shared Function ConvertItem(ByVal source As Plugin.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            Dim workV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            workV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV63.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(workV30, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As Plugin.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' No destination is taken at any stage; each nested call's return value is the only
            ' input to the next, read from the innermost call outward.
            Return DataConvertV63.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class
End Namespace
