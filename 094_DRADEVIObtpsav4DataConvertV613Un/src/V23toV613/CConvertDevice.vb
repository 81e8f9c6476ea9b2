' Converts a V23 device and its data to V613. The identity fields are copied directly, while the
' device data goes through the V30 converters first.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device

Namespace V23toV613
    Public Class CConvertDevice

        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV23.CDevice) As DataObjectV613.CDevice
            ' Only these six properties are carried over. A Nothing _Device raises
            ' NullReferenceException when its first property is read.
            Return New DataObjectV613.CDevice With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
        End Function

        Public Shared Function DataDatatoV613(ByVal source As DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.CDeviceData
            Dim dest As DataObjectV30.Device.CDeviceData = New DataObjectV30.Device.CDeviceData
            ' oAppOption and IsMonochrome reach only the V30-to-V613 stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV613.CConvertDevice.DataDatatoV613(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome)
        End Function

    End Class

End Namespace
