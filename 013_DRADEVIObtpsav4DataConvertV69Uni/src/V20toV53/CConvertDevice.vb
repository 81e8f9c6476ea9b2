' Builds V53 device objects from v2 ones. DevicetoV53 copies five identifying fields directly into
' a new V53 CDevice without any intermediate model. DataDatatoV53 takes the device data through
' the V20toV23 and V23toV30 converters and then the V30toV53 stage, which is the only stage that
' receives oAppOption and IsMonochrome.
Namespace V20toV53
    Public Class CConvertDevice
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            Dim c_Device As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            ' Only these five fields are carried over. Any other V53 CDevice member keeps the
            ' value it has after New.
            c_Device.FWVersion = _Device.FWVersion
            c_Device.HostAddress = _Device.HostAddress
            c_Device.MacAddress = _Device.MacAddress
            c_Device.ModelName = _Device.ModelName
            c_Device.SysName = _Device.SysName
            Return c_Device
        End Function

        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
            Dim destListV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The inner V20toV23 call runs first, and its V23 result is the only input to the
            ' V23toV30 stage.
            destListV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(destListV30, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
