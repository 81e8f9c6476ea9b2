' Converts a V3.4 device or its device data to V31 by building the V40 object first and passing it
' to the V40toV31 converter. Of the V34 data, only what the V34toV40 step copies can reach the V31
' result.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV34 = DRADEVIO.bt.psa.v4.DataConvertV34

Namespace V34toV31
    ''' <summary>
    ''' V3.4 data reaches V31 through V4.0: this part's V34toV40 step, then the V40toV31 step.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV31(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DataObjectV31.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DeviceToV31(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        ''' <summary>
        ''' Only address abbreviations and authentication data are carried through the V40 step.
        ''' </summary>
        Public Shared Function DataDataToV31(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DataObjectV31.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DataDataToV31(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(_DeviceData))
        End Function
    End Class
End Namespace
