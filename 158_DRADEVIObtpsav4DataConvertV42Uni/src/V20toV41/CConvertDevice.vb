' Converts a whole v2.0 device, or only its device data, to v4.1 by forwarding to the
' DataConvertV41 V20toV41 CConvertDevice converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V20toV41
    Public Class CConvertDevice
        Public Shared Function DeviceToV41(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As CDevice
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DeviceToV41(_Device)
        End Function
        ''' <summary>
        ''' This converts only the CDeviceData object, without the enclosing device.
        ''' </summary>
        Public Shared Function DataDataToV41(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As Device.CDeviceData
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(source)
        End Function
    End Class
End Namespace
