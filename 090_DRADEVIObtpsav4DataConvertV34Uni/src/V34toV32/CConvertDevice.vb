
' Converts a V3.4 device or its device data to V32 by building the V40 object first and passing it
' to the V40toV32 converter. Of the V34 data, only what the V34toV40 step copies can reach the
' result.
Namespace V34toV32
    ''' <summary>
    ''' V3.4 data reaches V32 through V4.0: this part's V34toV40 step, then the V40toV32 step.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DeviceToV32(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        ''' <summary>
        ''' Abbreviations pass the send-mode filter of the V40 step first.
        ''' </summary>
        Public Shared Function DataDataToV32(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.CConvertDevice.DataDataToV32(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(source))
        End Function
    End Class
End Namespace
