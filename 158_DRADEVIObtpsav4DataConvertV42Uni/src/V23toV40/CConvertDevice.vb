' Converts a whole 2.3 device, or only its device data, to the 4.0 model by delegating in one step
' to the DataConvertV40 library's V23toV40 converter, with no 3.0 intermediate.
Namespace V23toV40
Public Class CConvertDevice

    Public Shared Function DeviceToV40(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV40.CDevice
        Dim result As v4.DataObjectV40.CDevice = v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)
        Return result
    End Function

    Public Shared Function DataDataToV40(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData
        Dim result As v4.DataObjectV40.Device.CDeviceData = v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)
        Return result
    End Function

End Class
End Namespace
