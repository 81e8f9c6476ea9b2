' Provides the two V23-to-v5211 device conversions. Device identity is copied field by field,
' while device data goes through V30 before it reaches v5211.
Namespace V23tov5211
    Public Class CConvertDevice
        'CDevice
        Public Shared Function Devicetov5211(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV5211.CDevice

            ' A new v5211 device is returned on each call, and the six identity values are copied
            ' as they are; a Nothing _Device throws on the first property read.
            Dim _DeviceVar As New v4.DataObjectV5211.CDevice

            ' CDevice
            _DeviceVar.FWVersion = _Device.FWVersion
            _DeviceVar.HostAddress = _Device.HostAddress
            _DeviceVar.MacAddress = _Device.MacAddress
            _DeviceVar.ModelName = _Device.ModelName
            _DeviceVar.SysName = _Device.SysName
            _DeviceVar.SysObjectId = _Device.SysObjectId

            Return _DeviceVar
        End Function
        'CDeviceData
        Public Shared Function DataDatatov5211(ByVal source As v2.DataObjectV23.Device.CDeviceData, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As v4.DataObjectV5211.Device.CDeviceData

            ' oAppOption and IsMonochrome play no part in the V23-to-V30 step and only reach the
            ' v5211 converter.
            Dim target As New v3.DataObjectV30.Device.CDeviceData
            target = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            Return v4.DataConvertv5211.UnityToUnity.V30tov5211.CConvertDevice.DataDatatov5211(target, oAppOption, IsMonochrome)
        End Function
    End Class
End Namespace
