' Converts device data from V612 to V20. Basic identity fields are copied directly, while the full
' device data goes through the V30 and V23 converters.
Imports System.Runtime.InteropServices

Namespace V612toV20
Public Class CConvertDevice
    Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV612.CDevice) As v2.DataObject.CDevice
        Dim _dv As New v2.DataObject.CDevice

        ' Only these six identity fields are copied. Every other member of the new V20 CDevice
        ' keeps the value it starts with.
        _dv.FWVersion = _Device.FWVersion
        _dv.HostAddress = _Device.HostAddress
        _dv.MacAddress = _Device.MacAddress
        _dv.ModelName = _Device.ModelName
        _dv.SysName = _Device.SysName
        _dv.SysObjectId = _Device.SysObjectId
        Return _dv
    End Function

    Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.CDeviceData, _
                                         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.CDeviceData

        ' oAppOption is consumed only by the V612-to-V30 step; the later stages take no options.
        Dim _v23 As v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(V612toV30.CConvertDevice.DataDataToV30(source, oAppOption))

        Return V2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(_v23)
    End Function

End Class


End Namespace
