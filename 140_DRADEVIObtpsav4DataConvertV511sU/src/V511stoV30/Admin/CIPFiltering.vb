' Converts V511s IP-filtering admin settings to the V30 model in two steps through V50. FirstStep
' (V511stoV50) runs first and SecondStep (V50toV30) second, both for the filtering item and for
' its address-range parameter.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CIPFiltering

Namespace V511stoV30.Admin
    ''' <summary>
    ''' V5.1.1s to V3.0 through part 053's V5.0: V511stoV50, then V50toV30 (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' FirstStep gets Nothing as its destination because the V50 result is only an
        ''' intermediate; the caller's dest goes to SecondStep alone.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcDevice.AdminSetting.Network.CIPFiltering, ByRef dest As DstDevice.AdminSetting.Network.CIPFiltering) As DstDevice.AdminSetting.Network.CIPFiltering
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' This is a nested call: the V50 address range returned by FirstStep is the only input
        ''' SecondStep receives.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As SrcDevice.AdminSetting.Network.Parameter.CFilteringAddressRange) As DstDevice.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return SecondStep.ConvertList(FirstStep.ConvertList(source))
        End Function

    End Class
End Namespace
