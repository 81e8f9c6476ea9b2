' Converts V20 device identity and device data to V511s. Identity fields are copied directly,
' while device data goes through the V23 and V30 converters first.
Namespace V20toV511s
    Public Class CConvertDevice

        Public Shared Function DeviceToV511s(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
            Dim dev As New DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice
            ' Only these five properties are copied; every other member of the new V511s device
            ' stays as its constructor left it.
            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            Return dev
        End Function

        Public Shared Function DataDataToV511s(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData
            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The V20 data is converted to V23 and then to V30; that V30 result is what the next
            ' line maps to V511s.
            dest = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V30toV511s.CConvertDevice.DataDataToV511s(dest)
        End Function

    End Class
End Namespace
