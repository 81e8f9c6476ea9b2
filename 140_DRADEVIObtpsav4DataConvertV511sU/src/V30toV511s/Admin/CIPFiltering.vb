' Converts V3.0 IP filtering data to V5.1.1s by running two converters in turn. The V30toV50 step
' produces an intermediate V5.0 object, which the V50toV511s step then turns into the destination
' type. The aliases name the source and target object trees and the two steps.
Imports SrcDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.Admin.CIPFiltering

Namespace V30toV511s.Admin
    ''' <summary>
    ''' V3.0 to V5.1.1s through part 053's V5.0: V30toV50, then V50toV511s (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' FirstStep gets Nothing as its destination, so the V5.0 intermediate is taken from its
        ''' return value and used only as input to SecondStep. Only dest goes to the second step by
        ''' reference.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcDevice.AdminSetting.Network.CIPFiltering, ByRef dest As DstDevice.AdminSetting.Network.CIPFiltering) As DstDevice.AdminSetting.Network.CIPFiltering
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As SrcDevice.AdminSetting.Network.Parameter.CFilteringAddressRange) As DstDevice.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges take no destination at either step. The V5.0 range returned by the
            ' first step is fed straight into the second.
            Return SecondStep.ConvertList(FirstStep.ConvertList(source))
        End Function

    End Class
End Namespace
