' Converts a whole v345 device, or only its device data, to v41 by passing the argument to the
' same-named method of DataConvertV41.UnityToUnity.V345toV41.CConvertDevice and returning its
' result.
Namespace V345toV41
Public Class CConvertDevice

    Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.CConvertDevice.DeviceToV41(_Device)

    End Function

    Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V345toV41.CConvertDevice.DataDataToV41(source)
    End Function
End Class
End Namespace
