' Builds V72 device objects from V23 ones. The device identity record is copied field by field
' directly, while the device data goes through V30 first and is then converted to V72 with the
' application option and the monochrome flag.
Namespace V23toV72

Public Class CConvertDevice

    Public Shared Function DevicetoV72(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV72.CDevice
        ' Six identity fields are copied as they are, with no intermediate V30 object; a Nothing
        ' _Device raises NullReferenceException on the first member access.
        Return New v4.DataObjectV72.CDevice With {.FWVersion = _Device.FWVersion, _
                                                 .HostAddress = _Device.HostAddress, _
                                                 .MacAddress = _Device.MacAddress, _
                                                 .ModelName = _Device.ModelName, _
                                                 .SysName = _Device.SysName, _
                                                 .SysObjectId = _Device.SysObjectId}
    End Function

    Public Shared Function DataDatatoV72(ByVal source As v2.DataObjectV23.Device.CDeviceData, _
                                         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                         ByVal IsMonochrome As Boolean) As v4.DataObjectV72.Device.CDeviceData
        Dim objDeviceDataV30 As New v3.DataObjectV30.Device.CDeviceData
        Return V30toV72.CConvertDevice.DataDatatoV72(v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), _
                                                     oAppOption, _
                                                     IsMonochrome)
    End Function

End Class
End Namespace
