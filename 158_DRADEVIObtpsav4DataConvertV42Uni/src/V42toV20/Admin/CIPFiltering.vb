Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DstDevice = DRADEVIO.bt.psa.v2.DataObject.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV30.Admin.CIPFiltering
Imports SecondStep = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CIPFiltering

Namespace V42toV20.Admin
    ''' <summary>
    ''' V4.2 to V2.0 through V3.0: V42toV30, then the v3 DataConvertV30's V30toV20.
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
