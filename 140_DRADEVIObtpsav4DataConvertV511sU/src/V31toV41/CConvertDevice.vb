' Forwards conversion of a whole V31 device, or of its device data, to V41 through the same-named
' class under DataConvertV41.UnityToUnity.
Namespace V31toV41
  Public Class CConvertDevice
    Public Shared Function DeviceToV41(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV41.CDevice
      Return DataConvertV41.UnityToUnity.V31toV41.CConvertDevice.DeviceToV41(_Device)
    End Function
    Public Shared Function DataDataToV41(ByVal source As v3.DataObjectV31.Device.CDeviceData) As v4.DataObjectV41.Device.CDeviceData
      Return DataConvertV41.UnityToUnity.V31toV41.CConvertDevice.DataDataToV41(source)
    End Function

  End Class
End Namespace
