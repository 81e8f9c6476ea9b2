' Forwards whole-device and device-data conversion from v3 to v4.2 to the matching V32toV42
' CConvertDevice class under v4.DataConvertV42.UnityToUnity.
Namespace V32toV42

    Public Class CConvertDevice

        Public Shared Function DeviceToV42(ByVal _Device As v3.DataObjectV32.CDevice) As DataObjectV42.CDevice
            Return v4.DataConvertV42.UnityToUnity.V32toV42.CConvertDevice.DeviceToV42(_Device)
        End Function

        Public Shared Function DataDataToV42(ByVal source As v3.DataObjectV32.Device.CDeviceData) As DataObjectV42.Device.CDeviceData
            Return v4.DataConvertV42.UnityToUnity.V32toV42.CConvertDevice.DataDataToV42(source)
        End Function

    End Class

End Namespace
