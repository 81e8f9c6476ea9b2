' Builds V345 device objects from v2 ones. Device identity is copied field by field, while device
' data is passed through the V20-to-V23 and V23-to-V30 converters before the V30-to-V345 one.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device

Namespace V20toV345
Public Class CConvertDevice
    Public Shared Function DeviceToV345(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
        ' Only the six properties set below are carried over. Any other V345 property keeps
        ' whatever the constructor gives it.
        Dim _convertDevice As New DRADEVIO.bt.psa.v4.DataObjectV345.CDevice
        With _convertDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _convertDevice
    End Function

    Public Shared Function DataDataToV345(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.CDeviceData
        Dim _CDeviceData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' The inner call runs first (v2 to V23), then V23 to V30. Its result replaces the object
        ' created on the line above.
        _CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV345.CConvertDevice.DataDataToV345(_CDeviceData)
    End Function
End Class
End Namespace
