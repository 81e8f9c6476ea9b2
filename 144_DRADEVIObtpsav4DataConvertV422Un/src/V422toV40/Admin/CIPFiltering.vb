Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV53.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.Admin.CIPFiltering

Namespace V422toV40.Admin
    ''' <summary>
    ''' V4.2.2 to V4.0 through the V5.3 hub: V422toV53, then DataConvertV401's V53toV40
    ''' (a default CAppOption, colour and tracks kept).
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As SrcDevice.AdminSetting.Network.CIPFiltering, ByRef dest As DstDevice.AdminSetting.Network.CIPFiltering) As DstDevice.AdminSetting.Network.CIPFiltering
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As SrcDevice.AdminSetting.Network.Parameter.CFilteringAddressRange) As DstDevice.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return SecondStep.ConvertList(FirstStep.ConvertList(sourceList))
        End Function

    End Class
End Namespace
