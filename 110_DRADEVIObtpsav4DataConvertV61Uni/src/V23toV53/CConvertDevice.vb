Namespace V23toV53
    ''' <summary>
    ''' Convert Device Object From V23 to V53
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert Device to version 53
        ''' </summary>
        ''' <param name="_Device">object version 23 need convert</param>
        ''' <returns>object version 53</returns>
        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice
            ' Only these six identity fields are copied; every other V53 property keeps the value
            ' the constructor gives it.
            Dim _DeviceV53 As v4.DataObjectV53.CDevice = New v4.DataObjectV53.CDevice

            _DeviceV53.FWVersion = _Device.FWVersion
            _DeviceV53.HostAddress = _Device.HostAddress
            _DeviceV53.MacAddress = _Device.MacAddress
            _DeviceV53.ModelName = _Device.ModelName
            _DeviceV53.SysName = _Device.SysName
            _DeviceV53.SysObjectId = _Device.SysObjectId

            Return _DeviceV53
        End Function

        ''' <summary>
        ''' Convert Device Data to version 53
        ''' </summary>
        Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim tmpV30 As v3.DataObjectV30.Device.CDeviceData = New v3.DataObjectV30.Device.CDeviceData

            ' The V23-to-V30 step takes only source. The object created above is replaced here.
            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            ' oAppOption and IsMonochrome are used only by the V30-to-V53 step.
            Return V30toV53.CConvertDevice.DataDatatoV53(tmpV30, oAppOption, IsMonochrome)
        End Function


    End Class
End Namespace
