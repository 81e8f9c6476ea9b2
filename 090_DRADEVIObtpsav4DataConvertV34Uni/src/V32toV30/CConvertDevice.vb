' Turns a V3.2 device, or just its CDeviceData, into V3.0 objects by calling
' DataConvertV32.UnityToUnity.V32toV30.CConvertDevice. Under Option Strict On, every returned
' value must already match the declared V3.0 type.
Option Strict On

Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports ConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30
Namespace V32toV30
Public Class CConvertDevice
    Public Shared Function DeviceToV30(ByVal _Device As DataObjectV32.CDevice) As DataObjectV30.CDevice

        DeviceToV30 = ConvertV32.CConvertDevice.DeviceToV30(_Device)

    End Function
    Public Shared Function DataDataToV30(ByVal _DeviceData As DataObjectV32.Device.CDeviceData) As DataObjectV30.Device.CDeviceData
        DataDataToV30 = ConvertV32.CConvertDevice.DataDataToV30(_DeviceData)

    End Function

End Class
End Namespace
