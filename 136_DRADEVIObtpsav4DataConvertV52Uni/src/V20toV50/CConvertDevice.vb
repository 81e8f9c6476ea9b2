' Converts v2 device identity and device data to the V50 model. DeviceToV50 copies five identity
' fields straight across with no intermediate versions. DataDataToV50 chains the V20toV23,
' V23toV30 and V30toV50 converters and passes the application options only to the last.
Namespace V20toV50
  Public Class CConvertDevice
    Public Shared Function DeviceToV50(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV50.CDevice
      ' Properties of the V50 device other than the five copied below keep the values a new
      ' instance starts with.
      Dim objDev As New v4.DataObjectV50.CDevice

      objDev.FWVersion = _Device.FWVersion

      objDev.HostAddress = _Device.HostAddress

      objDev.MacAddress = _Device.MacAddress

      objDev.ModelName = _Device.ModelName

      objDev.SysName = _Device.SysName

      DeviceToV50 = objDev
    End Function

    Public Shared Function DataDataToV50(ByVal source As v2.DataObject.Device.CDeviceData, _
                                         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV50.Device.CDeviceData

      Dim tmpObjDevV30 As New v3.DataObjectV30.Device.CDeviceData
      ' The inner call runs first, so the data is converted to V23 before the V23toV30 converter
      ' sees it.
      tmpObjDevV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

      Return v4.DataConvertV52.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(tmpObjDevV30, oAppOption)
    End Function
  End Class

End Namespace
