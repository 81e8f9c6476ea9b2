' Turns a whole V3.0 device, or just its device data, into the V3.2 form. Both methods hand the
' object to v3.DataConvertV32.UnityToUnity.V30toV32.CConvertDevice and return what it builds,
' adding no checks of their own.
Namespace V30toV32

    ''' <summary>
    ''' class on DataConvert
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As v3.DataObjectV30.CDevice) As v3.DataObjectV32.CDevice
            Dim v32Result As v3.DataObjectV32.CDevice = v3.DataConvertV32.UnityToUnity.V30toV32.CConvertDevice.DeviceToV32(_Device)
            Return v32Result
        End Function

        Public Shared Function DataDataToV32(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v3.DataObjectV32.Device.CDeviceData
            Dim v32Result As v3.DataObjectV32.Device.CDeviceData = v3.DataConvertV32.UnityToUnity.V30toV32.CConvertDevice.DataDataToV32(source)
            Return v32Result
        End Function

    End Class

End Namespace
