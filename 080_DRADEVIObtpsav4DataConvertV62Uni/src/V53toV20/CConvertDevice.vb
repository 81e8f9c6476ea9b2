' Converts V53 device objects to v2 DataObject types. Identity fields are copied directly, while
' device data passes through the V53→V30, V30→V23 and V23→V20 converters in turn.
Imports DRADEVIO.bt.psa.v2.DataObject
Namespace V53toV20
Public Class CConvertDevice
    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As CDevice

        ' The six identity fields are copied as they are, and _Device must not be Nothing.
        Dim oDevice As New CDevice
        oDevice.FWVersion = _Device.FWVersion
        oDevice.HostAddress = _Device.HostAddress
        oDevice.MacAddress = _Device.MacAddress
        oDevice.ModelName = _Device.ModelName
        oDevice.SysName = _Device.SysName
        oDevice.SysObjectId = _Device.SysObjectId
        Return oDevice
    End Function

    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
        ' oAppOption reaches only the first hop, and each later hop takes just the previous
        ' result.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(V30toV23.CConvertDevice.DataDataToV23(V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function
End Class

End Namespace
