Imports SrcDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV422.Admin.CIPFiltering

Namespace V30toV422.Admin
    ''' <summary>
    ''' V3.0 to V4.2.2 through V4.0: the V4.0 converter's V30toV40, then V40toV422.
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
