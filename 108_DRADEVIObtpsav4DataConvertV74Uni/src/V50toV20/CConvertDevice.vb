' Turns V50 device objects into V20 ones. DeviceToV20 copies six identification fields into a new
' object. DataDataToV20 chains V50 to V30, V30 to V23, and V23 to V20, and only the first step
' uses oAppOption.
Namespace V50toV20
Public Class CConvertDevice
    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        ' Properties not named here keep the values the V20 constructor gives them, and _Device is
        ' read without a null check.
        Return New DRADEVIO.bt.psa.v2.DataObject.CDevice() With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
    End Function
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function
End Class
End Namespace
