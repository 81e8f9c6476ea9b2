' Converts a whole V40 device, or just its device data, to the V401 model by forwarding to
' DataConvertV401.UnityToUnity.V40toV401.CConvertDevice.
Namespace V40toV401
Public Class CConvertDevice

    Public Shared Function DeviceToV401(ByVal _Device As DataObjectV40.CDevice) As DataObjectV401.CDevice
        Return DataConvertV401.UnityToUnity.V40toV401.CConvertDevice.DeviceToV401(_Device)
    End Function

    Public Overloads Shared Function DataDataToV401(ByVal source As DataObjectV40.Device.CDeviceData) As DataObjectV401.Device.CDeviceData
        Return DataConvertV401.UnityToUnity.V40toV401.CConvertDevice.DataDataToV401(source)
    End Function

End Class
End Namespace
