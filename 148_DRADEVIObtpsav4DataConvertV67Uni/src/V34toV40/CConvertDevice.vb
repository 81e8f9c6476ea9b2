' Passes V34 device and device-data objects on to the
' DataConvertV34.UnityToUnity.V34toV40.CConvertDevice methods with the same names and returns
' their V40 output unchanged.
Namespace V34toV40
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As DataObjectV34.CDevice) As DataObjectV40.CDevice

            Return DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device)

        End Function

        Public Shared Function DataDataToV40(ByVal _DeviceData As DataObjectV34.Device.CDeviceData) As DataObjectV40.Device.CDeviceData

            Return DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(_DeviceData)

        End Function

    End Class
End Namespace
