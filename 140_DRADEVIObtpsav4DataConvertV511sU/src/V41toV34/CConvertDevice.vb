' Converts a whole V41 device, or only its device data, to V34 objects by forwarding to
' DataConvertV41.UnityToUnity.V41toV34.CConvertDevice, which does all the mapping.
Imports DRADEVIO.bt.psa.v4.DataConvertV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V41toV34
Public Class CConvertDevice
#Region "Public　Method"
    Public Shared Function DeviceToV34(ByVal _Device As DataObjectV41.CDevice) As DataObjectV34.CDevice

        Return DataConvertV41.UnityToUnity.V41toV34.CConvertDevice.DeviceToV34(_Device)

    End Function

    ''' <summary>
    ''' Takes only the device-data part, whereas DeviceToV34 takes the full device.
    ''' </summary>
    Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV41.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
        Return DataConvertV41.UnityToUnity.V41toV34.CConvertDevice.DataDataToV34(_DeviceData)
    End Function

#End Region

End Class
End Namespace
