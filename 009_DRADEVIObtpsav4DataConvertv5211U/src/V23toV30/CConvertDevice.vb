' Converts a whole v2.3 device, or just its device data, to the v3.0 model by passing it straight
' to the v3.0 conversion library's CConvertDevice and returning the result.
Namespace V23toV30
    Public Class CConvertDevice
        Public Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)
        End Function
        Public Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
        End Function
    End Class
End Namespace
