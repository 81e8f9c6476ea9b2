' Turns a whole V3.2.2 device, or only its device data, into V3.1 form. Each method passes the
' V4.0 object built by the V322toV40 CConvertDevice directly to the matching V40toV31 method and
' keeps no state.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV322 = DRADEVIO.bt.psa.v4.DataConvertV322

Namespace V322toV31
    ''' <summary>
    ''' V3.2.2 data reaches V3.1 through V4.0: the V322toV40 step, then the V40toV31 step of DataConvertV40.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DataObjectV31.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DeviceToV31(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        ''' <summary>
        ''' Only the device-data part is converted here, through DataDataToV40, with no enclosing
        ''' CDevice.
        ''' </summary>
        Public Shared Function DataDataToV31(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DataObjectV31.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DataDataToV31(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DataDataToV40(_DeviceData))
        End Function
    End Class
End Namespace
