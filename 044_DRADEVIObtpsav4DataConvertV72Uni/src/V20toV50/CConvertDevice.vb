' Builds V50 device objects from v2 ones. DeviceToV50 copies identity fields directly, while
' DataDataToV50 converts device data by chaining the V20toV23, V23toV30 and V30toV50 converters.
Namespace V20toV50
    Public Class CConvertDevice

        ''' <summary>
        ''' Only firmware version, host address, MAC address, model name and system name are copied;
        ''' other properties keep whatever the new CDevice starts with. A Nothing _Device throws a
        ''' NullReferenceException at the first property read.
        ''' </summary>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            Dim objV501Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            objV501Device = New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            objV501Device.FWVersion = _Device.FWVersion
            objV501Device.HostAddress = _Device.HostAddress
            objV501Device.MacAddress = _Device.MacAddress
            objV501Device.ModelName = _Device.ModelName
            objV501Device.SysName = _Device.SysName
            Return objV501Device
        End Function

        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)
            objV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(objV23)
            ' oAppOption takes part only in this last step; the earlier steps convert the data
            ' without it.
            Dim objV50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(objV30, oAppOption)

            Return objV50
        End Function

    End Class
End Namespace
