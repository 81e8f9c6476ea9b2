Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V53toV42.Admin.CIPFiltering

Namespace V345toV42.Admin
    ''' <summary>
    ''' V3.4.5 to V4.2 through the V5.3 hub: DataConvertV345's V345toV53, then V53toV42 (a default CAppOption).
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
