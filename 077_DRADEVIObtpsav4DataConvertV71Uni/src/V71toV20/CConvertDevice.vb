' Converts top-level device data from V71 to V20. Identity fields are copied directly, while full
' device data goes through the V71→V30, V30→V23 and V23→V20 converters.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports Conv71to30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV30
Imports Conv30to23 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23
Imports Conv23to20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V71toV20
Public Class CConvertDevice

    Public Shared Function DeviceToV20(ByVal _Device As V71.CDevice) As V20.CDevice
        ' Sets just these six identity fields on a new V20 device; no other V71 member is carried
        ' over.
        Return New V20.CDevice() With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}
    End Function
    Public Shared Function DataDataToV20(ByVal source As V71.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData
        ' oAppOption reaches only the first, V71→V30 stage; the two later stages take just the
        ' converted data.
        Return Conv23to20.CConvertDevice.DataDataToV23(Conv30to23.CConvertDevice.DataDataToV23(Conv71to30.CConvertDevice.DataDataToV30(source, oAppOption)))
    End Function

End Class
End Namespace
