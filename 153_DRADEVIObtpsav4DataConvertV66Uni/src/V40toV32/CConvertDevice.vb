' Converts a whole V40 device, or only its device data, into V32 types. Both methods forward to
' DataConvertV40.UnityToUnity.V40toV32.CConvertDevice and return its result unchanged.
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V40toV32
    Public Class CConvertDevice
#Region "Methods"
        Public Shared Function DeviceToV32(ByVal _Device As V40.CDevice) As V32.CDevice
            Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(_Device)
        End Function
        Public Shared Function DataDataToV32(ByVal _DeviceData As V40.Device.CDeviceData) As V32.Device.CDeviceData
            Return DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(_DeviceData)
        End Function
#End Region
    End Class
End Namespace
