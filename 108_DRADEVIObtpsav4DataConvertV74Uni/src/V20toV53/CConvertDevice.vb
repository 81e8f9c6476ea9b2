' Converts a v2 device to its V53 form. DevicetoV53 copies five identity fields directly, while
' DataDatatoV53 chains the V23, V30 and V53 device-data converters.
Namespace V20toV53

Public Class CConvertDevice
    Public Shared Function DevicetoV53(ByVal _Device As v2.DataObject.CDevice) As DataObjectV53.CDevice
        Dim CoverrDevice = New DataObjectV53.CDevice() With {
            .FWVersion = _Device.FWVersion,
            .HostAddress = _Device.HostAddress,
            .MacAddress = _Device.MacAddress,
            .ModelName = _Device.ModelName,
            .SysName = _Device.SysName
            }

        Return CoverrDevice
    End Function
    Public Shared Function DataDatatoV53(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData
        Dim DestningV30 = New v3.DataObjectV30.Device.CDeviceData()
        ' oAppOption and IsMonochrome are used only by the final V30toV53 stage; the earlier
        ' stages take source alone.
        Return V30toV53.CConvertDevice.DataDatatoV53(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption, IsMonochrome)
    End Function
End Class
End Namespace
