' Exposes whole-device and device-data conversion from V23 to V40 by calling the DataConvertV40
' converters directly, unlike the other V23toV40 classes here, which go through V30.
Namespace V23toV40
    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV40.CDevice

            Return v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DeviceToV40(_Device)

        End Function

        Public Shared Function DataDataToV40(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData

            Return v4.DataConvertV40.UnityToUnity.V23toV40.CConvertDevice.DataDataToV40(source)

        End Function

    End Class
End Namespace
