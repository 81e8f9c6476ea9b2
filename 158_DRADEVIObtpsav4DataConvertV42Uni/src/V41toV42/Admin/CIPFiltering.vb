Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV53.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V53toV42.Admin.CIPFiltering

Namespace V41toV42.Admin
    ''' <summary>
    ''' V4.1 to V4.2 through the V5.3 hub: DataConvertV41's V41toV53, then V53toV42 (a default CAppOption).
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
