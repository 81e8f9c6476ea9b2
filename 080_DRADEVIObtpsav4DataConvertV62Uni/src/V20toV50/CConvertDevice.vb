' Converts a v2 device's identity and its device data to the v4 V50 model, the identity by direct
' field copies and the data through the V23 and V30 converters in turn.
Namespace V20toV50
    Public Class CConvertDevice
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            ' Only the five identity fields below are copied; any other V50 device property keeps
            ' whatever the CDevice constructor gives it.
            Dim _v50Device As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            _v50Device.FWVersion = _Device.FWVersion
            _v50Device.HostAddress = _Device.HostAddress
            _v50Device.MacAddress = _Device.MacAddress
            _v50Device.ModelName = _Device.ModelName
            _v50Device.SysName = _Device.SysName

            Return _v50Device
        End Function
        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, _
                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim _v30Data As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The v2 data goes to V23 and then V30. The app option, still a v2 type, is used only
            ' by the final V30toV50 stage.
            _v30Data = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(_v30Data, oAppOption)
        End Function

    End Class
End Namespace
