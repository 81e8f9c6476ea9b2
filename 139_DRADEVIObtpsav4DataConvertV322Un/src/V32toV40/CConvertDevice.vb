' Forwards whole-device and device-data conversion from V32 to V40 to the same-named
' DataConvertV40 class, using the V32CDevice and V40CDevice aliases for the two object models.
Option Explicit On

Imports V32CDevice = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40CDevice = DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V32toV40

    Public Class CConvertDevice

        Public Shared Function DeviceToV40(ByVal _Device As V32CDevice.CDevice) As V40CDevice.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.CConvertDevice.DeviceToV40(_Device)
        End Function

        Public Shared Function DataDataToV40(ByVal source As V32CDevice.Device.CDeviceData) As V40CDevice.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.CConvertDevice.DataDataToV40(source)
        End Function

    End Class

End Namespace
