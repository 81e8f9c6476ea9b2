' Converts device identity and device data from v2 to V69. Identity fields are copied directly,
' while device data goes through the V20toV23, V23toV30 and V30toV69 converters in turn.
Namespace V20toV69
    Public Class CConvertDevice
        ''' <summary>Deviceデータの変更</summary>
        Public Shared Function DevicetoV69(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV69.CDevice
            ' Only these five fields are copied into a new object, so any other V69 CDevice
            ' members keep their defaults.
            Return New v4.DataObjectV69.CDevice() With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName
            }
        End Function

        Public Shared Function DataDatatoV69(ByVal source As v2.DataObject.Device.CDeviceData,
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                              ByVal IsMonochrome As Boolean) As v4.DataObjectV69.Device.CDeviceData
            Dim v30Data As New v3.DataObjectV30.Device.CDeviceData
            ' The New object made just above is replaced here by the V23toV30 result.
            v30Data = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' The app options and the monochrome flag are needed only by this final stage.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.CConvertDevice.DataDatatoV69(v30Data, oAppOption, IsMonochrome)
        End Function
    End Class
End Namespace
