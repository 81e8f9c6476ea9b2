' Forwards whole-device and device-data conversion from v2.0 to v3.2 unchanged to the same-named
' methods in DataConvertV32.UnityToUnity.V20toV32.CConvertDevice, adding no steps of its own.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV32

    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As DataObject.CDevice) As DataObjectV32.CDevice

            DeviceToV32 = DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DeviceToV32(_Device)

        End Function



        Public Shared Function DataDataToV32(ByVal source As DataObject.Device.CDeviceData) As DataObjectV32.Device.CDeviceData

            DataDataToV32 = DataConvertV32.UnityToUnity.V20toV32.CConvertDevice.DataDataToV32(source)

        End Function

    End Class
End Namespace
