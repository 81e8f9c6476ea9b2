Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV53.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV345.Admin.CIPFiltering

Namespace V42toV345.Admin
    ''' <summary>
    ''' V4.2 to V3.4.5 through the V5.3 hub: V42toV53, then DataConvertV41's V53toV345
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
