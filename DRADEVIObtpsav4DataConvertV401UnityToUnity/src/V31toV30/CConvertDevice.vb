
Namespace V31toV30
    ''' <summary>
    ''' Forwards both device entries to the v3 DataConvertV31 class of the same name.
    ''' </summary>
    Public Class CConvertDevice

        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DeviceToV30(_Device)
        End Function

        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
