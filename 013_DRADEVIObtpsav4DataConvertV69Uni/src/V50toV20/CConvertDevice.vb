' Converts a V50 device and its device data down to V20. DeviceToV20 copies identity fields
' directly into a new V20 device. DataDataToV20 instead chains the V50-to-V30, V30-to-V23 and
' V23-to-V20 converters.
Imports v2_Device = DRADEVIO.bt.psa.v2.DataObject
Imports v2_Plugin = DRADEVIO.bt.psa.v2.Plugin
Imports v4_Device = DRADEVIO.bt.psa.v4.DataObjectV50
Namespace V50toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As v4_Device.CDevice) As v2_Device.CDevice
            ' Only firmware version, host and MAC address, model name, system name and system
            ' object id are copied; no other field of the new device is set here.
            Dim device As New v2_Device.CDevice
            device.FWVersion = _Device.FWVersion
            device.HostAddress = _Device.HostAddress
            device.MacAddress = _Device.MacAddress
            device.ModelName = _Device.ModelName
            device.SysName = _Device.SysName
            device.SysObjectId = _Device.SysObjectId
            Return device
        End Function

        Public Shared Function DataDataToV20(ByVal source As v4_Device.Device.CDeviceData, _
                                             ByVal oAppOption As v2_Plugin.InterfaceDefine.AppOption.CAppOption) As v2_Device.Device.CDeviceData
            ' Only the first stage takes oAppOption; each later stage receives just the previous
            ' stage's result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23( _
                UnityToUnity.V30toV23.CConvertDevice.DataDataToV23( _
                UnityToUnity.V50toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
        End Function

    End Class
End Namespace
