
Namespace V34toV322
    ''' <summary>
    ''' V3.4 data reaches V3.2.2 through V4.0: this part's V34toV40 step, then the V40toV322 step of DataConvertV322.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DeviceToV322(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DeviceToV40(_Device))
        End Function

        Public Shared Function DataDataToV322(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.CConvertDevice.DataDataToV322(DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV40.CConvertDevice.DataDataToV40(source))
        End Function
    End Class
End Namespace
