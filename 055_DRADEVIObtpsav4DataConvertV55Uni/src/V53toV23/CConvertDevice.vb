' Builds V23 device objects from V53 ones. DeviceToV23 copies six identity fields directly.
' DataDataToV23 goes through V30, and the application options are applied only on the V53 to V30
' step, because the V30 to V23 converter takes none.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV23
Public Class CConvertDevice
    Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV53.CDevice) As v2.DataObjectV23.CDevice
        Dim api As New v2.DataObjectV23.CDevice

        ' Only these identity fields are copied; every other member keeps the value the V23
        ' constructor gives it.
        api.FWVersion = _Device.FWVersion
        api.HostAddress = _Device.HostAddress
        api.MacAddress = _Device.MacAddress
        api.ModelName = _Device.ModelName
        api.SysName = _Device.SysName
        api.SysObjectId = _Device.SysObjectId

        Return api
    End Function

    Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV53.Device.CDeviceData, ByVal oAppOption As CAppOption) As v2.DataObjectV23.Device.CDeviceData
        Dim val30 As v3.DataObjectV30.Device.CDeviceData = v4.DataConvertV55.UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(val30)
    End Function
End Class
End Namespace
