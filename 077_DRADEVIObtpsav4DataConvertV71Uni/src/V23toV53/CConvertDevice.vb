' Converts a v2.3 device and its data to v5.3. The device identity is copied field by field. The
' device data goes through v3.0 first and is then converted using the application options and a
' monochrome flag.
Namespace V23toV53
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceの設定変更
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV53.CDevice
            ' Only these six properties are copied, and any other v5.3 property keeps its default.
            ' A Nothing _Device raises NullReferenceException.
            Return New v4.DataObjectV53.CDevice With {
                .FWVersion = _Device.FWVersion,
                .HostAddress = _Device.HostAddress,
                .MacAddress = _Device.MacAddress,
                .ModelName = _Device.ModelName,
                .SysName = _Device.SysName,
                .SysObjectId = _Device.SysObjectId}
        End Function

        ''' <summary>
        ''' CDeviceDataの設定変更
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As v2.DataObjectV23.Device.CDeviceData, _
                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                    ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.CDeviceData
            Dim v30Data As New v3.DataObjectV30.Device.CDeviceData
            v30Data = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            ' oAppOption and IsMonochrome reach only the v3.0-to-v5.3 stage; the v2.3-to-v3.0 step
            ' does not take them.
            Return V30toV53.CConvertDevice.DataDatatoV53(v30Data, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
