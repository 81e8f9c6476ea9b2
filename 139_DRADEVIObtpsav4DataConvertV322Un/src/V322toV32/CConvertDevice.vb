
' Converts a V3.2.2 device, or only its device data, to V3.2. Each method feeds the V4.0 result of
' the V322toV40 CConvertDevice straight into the matching V40toV32 method.
Namespace V322toV32
    ''' <summary>
    ''' V3.2.2 data reaches V3.2 through V4.0: the V322toV40 step, then the V40toV32 step of DataConvertV40.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV32(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            ' Takes only device data, reaching V4.0 through DataDataToV40 rather than DeviceToV40.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DataDataToV40(source))
        End Function
    End Class
End Namespace
