' Builds V20 device objects from V322 ones. Basic device identity is copied directly, while device
' data goes through the V40 and V23 converters in turn.
Namespace V322toV20

	Public Class CConvertDevice
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' Only these six identity properties are copied into a new V20 object. _Device must
            ' not be Nothing, because reading its first property would throw.
            Dim _DestDevice As New DRADEVIO.bt.psa.v2.DataObject.CDevice
            _DestDevice.FWVersion = _Device.FWVersion
            _DestDevice.HostAddress = _Device.HostAddress
            _DestDevice.MacAddress = _Device.MacAddress
            _DestDevice.ModelName = _Device.ModelName
            _DestDevice.SysName = _Device.SysName
            _DestDevice.SysObjectId = _Device.SysObjectId
            Return _DestDevice
        End Function

        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' The final stage is the V23toV20 method named DataDataToV23. It takes the V23 data
            ' produced from the V40 data.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.CConvertDevice.DataDataToV40(source)))
        End Function

	End Class

End Namespace
