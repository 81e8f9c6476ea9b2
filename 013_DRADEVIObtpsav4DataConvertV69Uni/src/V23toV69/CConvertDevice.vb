' Converts a version 2.3 device and its device data to version 6.9. DevicetoV69 copies the
' identifying fields straight across with no intermediate form. DataDatatoV69 goes through the 3.0
' form and hands the result, together with the application option and the monochrome flag, to the
' 3.0-to-6.9 converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69
Namespace V23toV69
    Public Class CConvertDevice

        ''' <summary>
        ''' convert Device v2.3 to Device v6.9
        ''' </summary>
        ''' <param name="_Device">device v2.3 to convert </param>
        ''' <returns>device v6.9</returns>
        Public Shared Function DevicetoV69(ByVal _Device As v2.DataObjectV23.CDevice) As v4.DataObjectV69.CDevice
            ' Only the six identity fields set below are copied; every other member of the new
            ' object keeps whatever the constructor gives it. A Nothing device fails on the first
            ' field read.
            Dim _DeviceV69 As New v4.DataObjectV69.CDevice
            _DeviceV69.FWVersion = _Device.FWVersion
            _DeviceV69.HostAddress = _Device.HostAddress
            _DeviceV69.MacAddress = _Device.MacAddress
            _DeviceV69.ModelName = _Device.ModelName
            _DeviceV69.SysName = _Device.SysName
            _DeviceV69.SysObjectId = _Device.SysObjectId
            Return _DeviceV69
        End Function

        ''' <summary>
        ''' Transfer DeviceData Ver 2.3 to Ver 6.9
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV69(ByVal source As v2.DataObjectV23.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV69.Device.CDeviceData
            Dim v30devicedata As New v3.DataObjectV30.Device.CDeviceData
            ' The 3.0 device data used from here on is the object the first stage returns.
            v30devicedata = v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
            ' oAppOption and IsMonochrome are not used in the first stage; they affect only the
            ' 3.0-to-6.9 step.
            Return v4.DataConvertV69.UnityToUnity.V30toV69.CConvertDevice.DataDatatoV69(v30devicedata, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
