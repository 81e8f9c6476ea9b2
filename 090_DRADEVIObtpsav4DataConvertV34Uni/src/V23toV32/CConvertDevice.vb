' Converts a whole V23 device, or only its device data, to V32. It hands the object to the
' V23-to-V32 converter in the v3 DataConvertV32 library instead of chaining through V30 as the
' sibling converters here do.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32

    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As DataObjectV23.CDevice) As DataObjectV32.CDevice
            Dim objDevice As DataObjectV32.CDevice
            objDevice = v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)

            Return objDevice
        End Function

        ''' <summary>
        ''' The library's result is returned unchanged.
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV32.Device.CDeviceData
            Dim objV32DeviceData As DataObjectV32.Device.CDeviceData
            objV32DeviceData = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)

            Return objV32DeviceData
        End Function

    End Class
End Namespace
