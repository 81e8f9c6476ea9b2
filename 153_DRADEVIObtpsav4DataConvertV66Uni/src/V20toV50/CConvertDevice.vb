' Builds V50 device objects from V20 ones, using a direct field copy for the device identity and a
' three-stage chain through V23 and V30 for the device data.
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50
Public Class CConvertDevice
    'Device
    Public Shared Function DeviceToV50(ByVal _Device As DataV20.CDevice) As DataV50.CDevice
        ' Only the five fields below are copied, and every other V50 property keeps whatever the
        ' constructor gives it.
        Dim _DeviceV50 As New DataV50.CDevice()
        _DeviceV50.FWVersion = _Device.FWVersion
        _DeviceV50.HostAddress = _Device.HostAddress
        _DeviceV50.MacAddress = _Device.MacAddress
        _DeviceV50.ModelName = _Device.ModelName
        _DeviceV50.SysName = _Device.SysName
        Return _DeviceV50
    End Function

    'DeviceData
    Public Shared Function DataDataToV50(ByVal source As DataV20.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataV50.Device.CDeviceData
        Dim objV30 As New DataObjectV30.Device.CDeviceData()
        ' The V30 object is the output of the V20toV23 converter followed by the V23toV30
        ' converter.
        objV30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        ' oAppOption is used only by this last V30toV50 hop.
        Return DataConvertV66.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(objV30, oAppOption)
    End Function

End Class
End Namespace
