' Converts v2 device records to V611. DevicetoV611 copies the firmware version, host address, MAC
' address, model name and system name straight across. DataDatatoV611 routes device data through
' the V23 and V30 converters before the final V611 step.
Namespace V20toV611
Public Class CConvertDevice


#Region "旧型からの変換"
    Public Shared Function DevicetoV611(ByVal _Device As v2.DataObject.CDevice) As DataObjectV611.CDevice
        Dim _NewDevice As New DataObjectV611.CDevice

        _NewDevice.FWVersion = _Device.FWVersion
        _NewDevice.HostAddress = _Device.HostAddress
        _NewDevice.MacAddress = _Device.MacAddress
        _NewDevice.ModelName = _Device.ModelName
        _NewDevice.SysName = _Device.SysName

        Return _NewDevice
    End Function

    Public Shared Function DataDatatoV611(ByVal source As v2.DataObject.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
        Dim _NewDevice As New v3.DataObjectV30.Device.CDeviceData

#Region "Utility->PSA004"
        _NewDevice = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
#End Region

        ' The application options and monochrome flag are used only by this last hop; the earlier
        ' stages never see them.
        Return DataConvertV611.UnityToUnity.V30toV611.CConvertDevice.DataDatatoV611(_NewDevice, oAppOption, IsMonochrome)

    End Function
#End Region

End Class
End Namespace
