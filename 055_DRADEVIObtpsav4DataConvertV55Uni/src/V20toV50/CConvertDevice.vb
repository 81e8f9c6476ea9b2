' Converts a device and its data from 2.0 to 5.0. DeviceToV50 copies the identifying fields into a
' new 5.0 device. DataDataToV50 chains the 2.0-to-2.3 and 2.3-to-3.0 converters and applies the
' application options in the 3.0-to-5.0 step.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DeviceV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV50
''' <summary>
''' CConvertDevice
''' </summary>
Public Class CConvertDevice

    Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
        ' Only the firmware version, host address, MAC address, model name and system name are
        ' copied, so other members of the new device keep their defaults. A Nothing device raises
        ' NullReferenceException on the first read.
        Dim _NewDevice As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice()
        _NewDevice.FWVersion = _Device.FWVersion
        _NewDevice.HostAddress = _Device.HostAddress
        _NewDevice.MacAddress = _Device.MacAddress
        _NewDevice.ModelName = _Device.ModelName
        _NewDevice.SysName = _Device.SysName
        Return _NewDevice
    End Function

    ''' <summary>
    ''' DataDataToV50
    ''' </summary>
    Public Shared Function DataDataToV50(ByVal source As DeviceV20.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DeviceV50.Device.CDeviceData
        Dim destV30 As New DeviceV30.Device.CDeviceData()
        ' oAppOption plays no part in the earlier hops; it reaches only the 3.0-to-5.0 conversion.
        destV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
        Return V30toV50.CConvertDevice.DataDataToV50(destV30, oAppOption)

    End Function

End Class
End Namespace
