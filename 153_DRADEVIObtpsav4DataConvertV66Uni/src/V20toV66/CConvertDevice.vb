' Device records are converted from V20 to V66 in two ways. DevicetoV66 builds a new V66 device
' and copies five identity fields one to one. DataDatatoV66 runs the device data through the
' V20→V23 and V23→V30 converters and passes app options and the monochrome flag only to the final
' V30→V66 stage.
Namespace V20toV66
    Public Class CConvertDevice

        ''' <summary>
        ''' Device情報を変換する
        ''' </summary>
        ''' <param name="_Device">変換対象</param>
        Public Shared Function DevicetoV66(ByVal _Device As v2.DataObject.CDevice) As v4.DataObjectV66.CDevice
            ' Any V66 device field not assigned below keeps the value the new object starts with.
            Dim newDevice As New v4.DataObjectV66.CDevice

            ' A Nothing _Device raises NullReferenceException here, at the first member access.
            newDevice.FWVersion = _Device.FWVersion
            newDevice.HostAddress = _Device.HostAddress
            newDevice.MacAddress = _Device.MacAddress
            newDevice.ModelName = _Device.ModelName
            newDevice.SysName = _Device.SysName

            Return newDevice
        End Function

        Public Shared Function DataDatatoV66(ByVal source As v2.DataObject.Device.CDeviceData, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV66.Device.CDeviceData
            Dim newDest As New v3.DataObjectV30.Device.CDeviceData
            ' The V20 data is converted to V23 and then to V30 before the options are applied.
            newDest = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' Only this last stage receives oAppOption and IsMonochrome, so its output is the only
            ' one that can depend on them.
            Return DataConvertV66.UnityToUnity.V30toV66.CConvertDevice.DataDatatoV66(newDest, oAppOption, IsMonochrome)
        End Function

    End Class

End Namespace
