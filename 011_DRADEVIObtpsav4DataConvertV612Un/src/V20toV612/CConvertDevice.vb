' Converts a v2.0 device and its device data into v6.1.2 objects. The device is handled by copying
' five fields directly. The device data goes through the v2.0 to v2.3, v2.3 to v3.0 and v3.0 to
' v6.1.2 converters in that order.
Namespace V20toV612
    Public Class CConvertDevice

        Public Shared Function DevicetoV612(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice

            Dim objV612 As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV612.CDevice()
            ' Only FWVersion, HostAddress, MacAddress, ModelName and SysName are set on the new
            ' v6.1.2 device. A Nothing _Device raises a NullReferenceException at this first read.
            objV612.FWVersion = _Device.FWVersion
            objV612.HostAddress = _Device.HostAddress
            objV612.MacAddress = _Device.MacAddress
            objV612.ModelName = _Device.ModelName
            objV612.SysName = _Device.SysName

            Return objV612


        End Function


        ''' <summary>
        ''' 装置別 v2.0 --> v6.1.2
        ''' </summary>
        ''' <param name="source">v2.0</param>
        ''' <returns>v6.1.2</returns>
        Public Shared Function DataDatatoV612(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData

            Dim dest30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()
            ' The inner call runs first and converts v2.0 to v2.3. Its result is then converted to
            ' v3.0.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' oAppOption and IsMonochrome are used only by this last stage. The two earlier stages
            ' never see them.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.CConvertDevice.DataDatatoV612(dest30, oAppOption, IsMonochrome)


        End Function


    End Class


End Namespace
