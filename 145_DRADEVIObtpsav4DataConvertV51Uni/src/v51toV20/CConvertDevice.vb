' Converts a V51 device and its device data to V20. The device header is copied directly, property
' by property, with no intermediate model. Device data goes through the V51-to-V30, V30-to-V23 and
' V23-to-V20 converters in that order. The application option object is given only to the first of
' those stages.
Namespace v51toV20
    Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As v4.DataObjectV51.CDevice) As v2.DataObject.CDevice
            ' Only these six identity fields are copied, and every other V20 property keeps
            ' whatever the constructor set.
            Dim objV20 As New v2.DataObject.CDevice
            ' V20
            objV20.FWVersion = _Device.FWVersion
            objV20.HostAddress = _Device.HostAddress
            objV20.MacAddress = _Device.MacAddress
            objV20.ModelName = _Device.ModelName
            objV20.SysName = _Device.SysName
            objV20.SysObjectId = _Device.SysObjectId
            Return objV20
        End Function
        '-----------------------------------------------------------------
        Public Shared Function DataDataToV20(ByVal source As v4.DataObjectV51.Device.CDeviceData, _
    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
            ' to v23
            Dim objV23 As v2.DataObjectV23.Device.CDeviceData = v4.DataConvertV51.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v4.DataConvertV51.UnityToUnity.v51toV30.CConvertDevice.DataDataToV30(source, oAppOption))

            ' to v20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(objV23)
        End Function

    End Class
End Namespace
