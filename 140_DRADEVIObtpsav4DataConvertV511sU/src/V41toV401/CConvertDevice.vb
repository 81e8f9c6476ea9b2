' Converts a whole V41 device, or just its device data, to V401 objects by forwarding to
' DataConvertV41.UnityToUnity.V41toV401.CConvertDevice.
Imports DRADEVIO.bt.psa.v4.DataConvertV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V41toV401
Public Class CConvertDevice
#Region "Public　Method"
    Public Shared Function DeviceToV401(ByVal _Device As DataObjectV41.CDevice) As DataObjectV401.CDevice

        Return DataConvertV41.UnityToUnity.V41toV401.CConvertDevice.DeviceToV401(_Device)

    End Function

    ''' <summary>
    ''' Takes only the CDeviceData part, for callers that do not hold the full CDevice.
    ''' </summary>
    Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) As DataObjectV401.Device.CDeviceData
        Return DataConvertV41.UnityToUnity.V41toV401.CConvertDevice.DataDataToV401(_DeviceData)
    End Function

#End Region

End Class
End Namespace
