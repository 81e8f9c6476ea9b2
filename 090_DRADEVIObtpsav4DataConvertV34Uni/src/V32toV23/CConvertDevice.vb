' Forwards whole-device and device-data conversion from V32 to V23 to the converter class of the
' same name under V3.DataConvertV32.UnityToUnity, adding no logic of its own.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V32toV23
    Public Class CConvertDevice
        ' CDevice
        Public Shared Function DeviceToV23(ByVal _Device As DataObjectV32.CDevice) As DataObjectV23.CDevice
            ' The full path makes the call reach that class rather than this one.
            Return V3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DeviceToV23(_Device)
        End Function
        ' CDeviceData
        Public Shared Function DataDataToV23(ByVal source As DataObjectV32.Device.CDeviceData) As DataObjectV23.Device.CDeviceData
            Return V3.DataConvertV32.UnityToUnity.V32toV23.CConvertDevice.DataDataToV23(source)
        End Function

    End Class
End Namespace
