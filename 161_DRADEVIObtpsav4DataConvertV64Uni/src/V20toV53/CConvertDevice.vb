' Turns a V20 device and its device data into V53 objects. Device identity is copied field by
' field, while device data goes through the V20 -> V23, V23 -> V30 and V30 -> V53 stage
' converters.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV42

Namespace V20toV53
    Public Class CConvertDevice
        '----------------------------------------------------------------------
        'V20 -> V53
        '----------------------------------------------------------------------
        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV53.CDevice
            ' Only firmware version, host address, MAC address, model name and system name are
            ' copied; every other property of the new V53 device keeps whatever its constructor
            ' sets.
            Dim o_DeviceV53 As New v4.DataObjectV53.CDevice()

            o_DeviceV53.FWVersion = _Device.FWVersion
            o_DeviceV53.HostAddress = _Device.HostAddress
            o_DeviceV53.MacAddress = _Device.MacAddress
            o_DeviceV53.ModelName = _Device.ModelName
            o_DeviceV53.SysName = _Device.SysName

            Return o_DeviceV53

        End Function

        Public Shared Function DataDatatoV53(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim oDevice As New v3.DataObjectV30.Device.CDeviceData
            oDevice = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30((v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)))
            ' oAppOption and IsMonochrome are used only by the final V30 -> V53 stage.
            Return v4.DataConvertV64.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(oDevice, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
