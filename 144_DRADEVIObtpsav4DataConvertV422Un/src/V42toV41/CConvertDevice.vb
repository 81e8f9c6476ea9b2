' Entry points for turning a whole V42 device, or just its device data, into the V41 model. Both
' forward to UnityToUnity's V42toV41 CConvertDevice and return its result.
Namespace V42toV41
Public Class CConvertDevice
    Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.CConvertDevice.DeviceToV41(_Device)

    End Function

    Public Shared Function DataDataToV41(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV41.CConvertDevice.DataDataToV41(_DeviceData)
    End Function

End Class
End Namespace
