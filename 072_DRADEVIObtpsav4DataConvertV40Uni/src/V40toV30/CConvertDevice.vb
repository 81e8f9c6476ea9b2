
Namespace V40toV30
    ''' <summary>
    ''' V4.0 data reaches V3.0 through V3.1, as this part's V40toV30 CAbbr does: the V40toV31 step, then the v3 DataConvertV31 V31toV30 step.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DeviceToV31(_Device))
        End Function

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV31.CConvertDevice.DataDataToV31(source))
        End Function
    End Class
End Namespace
