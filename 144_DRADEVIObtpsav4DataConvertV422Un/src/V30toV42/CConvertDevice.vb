' Thin entry points that forward a whole V30 device, or only its device data, to the UnityToUnity
' V30toV42 CConvertDevice and return its V42 result unchanged.
Namespace V30toV42
 Public Class CConvertDevice
 
  Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV42.CDevice
   Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.CConvertDevice.DeviceToV42(_Device)
  End Function
  
  Public Shared Function DataDataToV42(ByVal source as DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.CDeviceData
   Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.CConvertDevice.DataDataToV42(source)
  End Function
  
 End Class
End Namespace
