Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV42.Admin.CIPFiltering

Namespace V34toV42.Admin
    ''' <summary>
    ''' V3.4 to V4.2 through V4.0: DataConvertV34's V34toV40, then V40toV42.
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
