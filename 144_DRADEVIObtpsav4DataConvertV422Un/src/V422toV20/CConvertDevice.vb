' Converts V4.22 device objects to the V2.0 model: device identity is copied field by field into a
' new object, while device data is passed through the V4.22→V3.0, V3.0→V2.3 and V2.3→V2.0
' converters in turn.
Namespace V422toV20
Public Class CConvertDevice

#Region "Convert Device to V20"
    ''' <summary>
    ''' Only the six fields set below reach the new V2.0 object; any other member keeps whatever its
    ''' constructor gives it.
    ''' </summary>
    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
        Dim Device As DRADEVIO.bt.psa.v2.DataObject.CDevice

        Device = New DRADEVIO.bt.psa.v2.DataObject.CDevice
        Device.FWVersion = _Device.FWVersion
        Device.HostAddress = _Device.HostAddress
        Device.MacAddress = _Device.MacAddress
        Device.ModelName = _Device.ModelName
        Device.SysName = _Device.SysName
        Device.SysObjectId = _Device.SysObjectId
        DeviceToV20 = Device

    End Function
    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
        Dim objv23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
        objv23 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV30.CConvertDevice.DataDataToV30(source))
        DataDataToV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(objv23)
    End Function

#End Region

End Class
End Namespace
