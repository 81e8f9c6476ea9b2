' Converts a whole V23 device and its device data to V32 by delegating directly to the v3
' V23-to-V32 converter, without the V30 intermediate step used by the other converters here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V23toV32
    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As DataObjectV23.CDevice) As DataObjectV32.CDevice

            Dim ret32 As DataObjectV32.CDevice = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DeviceToV32(_Device)

            Return ret32
        End Function

        ''' <summary>
        ''' The delegate's result is returned unchanged.
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As DataObjectV23.Device.CDeviceData) As DataObjectV32.Device.CDeviceData

            Dim ret32 As DataObjectV32.Device.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V23toV32.CConvertDevice.DataDataToV32(source)

            Return ret32
        End Function

    End Class

End Namespace
