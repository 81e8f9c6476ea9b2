' Converts a whole V30 device, or only its device data, to the V20 model by calling the V30-to-V20
' converter of the DataConvertV30 library directly, with no V23 step in between.
Option Strict On
Option Explicit On

Namespace V30toV20
  Public Class CConvertDevice
    Public Shared Function DeviceToV20(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObject.CDevice
      DeviceToV20 = v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
    End Function

    Public Shared Function DataDataToV20(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObject.Device.CDeviceData
      DataDataToV20 = v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
    End Function
  End Class
End Namespace
