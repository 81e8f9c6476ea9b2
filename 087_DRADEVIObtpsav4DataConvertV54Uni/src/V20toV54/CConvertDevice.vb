' Turns v2 device objects into v54 ones. Identity fields of CDevice are copied directly, while
' device data is converted to v23, then to v30, and then handed to the v54 converter.
Namespace V20toV54
    Public Class CConvertDevice

#Region "device"
        ''' <summary>
        ''' Only these five properties are carried over, and every other property of the new v54
        ''' CDevice keeps its constructor value.
        ''' </summary>
        Public Shared Function DevicetoV54(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV54.CDevice
            Dim _DeviceV54 As New DRADEVIO.bt.psa.v4.DataObjectV54.CDevice

            _DeviceV54.FWVersion = _Device.FWVersion
            _DeviceV54.HostAddress = _Device.HostAddress
            _DeviceV54.MacAddress = _Device.MacAddress
            _DeviceV54.ModelName = _Device.ModelName
            _DeviceV54.SysName = _Device.SysName

            Return _DeviceV54
        End Function

        Public Shared Function DataDatatoV54(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.CDeviceData
            Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData()

            dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            ' oAppOption and IsMonochrome are used only by this final v30→v54 step, because the
            ' v23 and v30 conversions above take only the source data.
            Return DataConvertV54.UnityToUnity.V30toV54.CConvertDevice.DataDatatoV54(dest, oAppOption, IsMonochrome)

        End Function
#End Region

    End Class
End Namespace
