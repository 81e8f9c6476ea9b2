' Produces v50 device objects from v2 ones. DeviceToV50 copies identity fields directly.
' DataDataToV50 converts device data by chaining the v2-to-v23, v23-to-v30 and v30-to-v50 device
' converters.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V20toV50
Public Class CConvertDevice

    ''' <summary>
    ''' _Device must not be Nothing, since its fields are read without a check. Only FWVersion,
    ''' HostAddress, MacAddress, ModelName and SysName are copied onto a new v50 device; no
    ''' intermediate versions are involved.
    ''' </summary>
    Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
        Dim objTemp As New DataObjectV50.CDevice
        objTemp.FWVersion = _Device.FWVersion
        objTemp.HostAddress = _Device.HostAddress
        objTemp.MacAddress = _Device.MacAddress
        objTemp.ModelName = _Device.ModelName
        objTemp.SysName = _Device.SysName
        Return objTemp
    End Function

    ''' <summary>
    ''' デバイスデータの変換
    ''' </summary>
    Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData

        ''クラス変換
        Dim v23 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
        ' The device data passes through v23 and v30 before reaching v50. oAppOption is handed
        ' only to the final v30-to-v50 step.
        Return DataConvertV71.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption)
    End Function

End Class
End Namespace
