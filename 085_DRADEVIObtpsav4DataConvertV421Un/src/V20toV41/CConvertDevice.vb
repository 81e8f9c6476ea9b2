' Gives v2.0 devices and device data a v4.1 conversion entry point in this assembly by forwarding
' each call to the DataConvertV41 UnityToUnity V20toV41 device converter.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace V20toV41
Public Class CConvertDevice

    Public Shared Function DeviceToV41(ByVal _Device As v2.DataObject.CDevice) As DataObjectV41.CDevice
        Return DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DeviceToV41(_Device)
    End Function

    Public Shared Function DataDataToV41(ByVal source As v2.DataObject.Device.CDeviceData) As DataObjectV41.Device.CDeviceData
        Return DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(source)
    End Function

End Class
End Namespace
