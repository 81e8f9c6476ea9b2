Imports SrcDevice = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports TargetStep = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering

Namespace V23toV30.Admin
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As SrcDevice.AdminSetting.Network.CIPFiltering, ByRef dest As DstDevice.AdminSetting.Network.CIPFiltering) As DstDevice.AdminSetting.Network.CIPFiltering
            Return TargetStep.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As SrcDevice.AdminSetting.Network.Parameter.CFilteringAddressRange) As DstDevice.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return TargetStep.ConvertList(sourceList)
        End Function

    End Class
End Namespace
