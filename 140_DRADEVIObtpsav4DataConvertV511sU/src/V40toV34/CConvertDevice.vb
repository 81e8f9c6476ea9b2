' Converts a whole V40 device, or just its device data, to the V34 model by forwarding to
' DataConvertV34.UnityToUnity.V40toV34.CConvertDevice.
Namespace V40toV34
Public Class CConvertDevice

    Public Shared Function DeviceToV34(ByVal _Device As DataObjectV40.CDevice) As DataObjectV34.CDevice
        Return DataConvertV34.UnityToUnity.V40toV34.CConvertDevice.DeviceToV34(_Device)
    End Function

    Public Overloads Shared Function DataDataToV34(ByVal source As DataObjectV40.Device.CDeviceData) As DataObjectV34.Device.CDeviceData
        Return DataConvertV34.UnityToUnity.V40toV34.CConvertDevice.DataDataToV34(source)
    End Function

End Class
End Namespace
