' Converts the device object and its device data from V66 to V23. DeviceToV23 copies six
' identifying values into a new V23 device, while DataDataToV23 goes through V30, with the app
' options used only in the V66-to-V30 step.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V66toV23
    Public Class CConvertDevice
        ''' <summary>
        ''' V66構成部分のみ実施。
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            ' A new V23 device is returned on each call; only firmware version, host and MAC
            ' addresses, model name, system name and system object id are carried over.
            Dim res As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            res.FWVersion = _Device.FWVersion
            res.HostAddress = _Device.HostAddress
            res.MacAddress = _Device.MacAddress
            res.ModelName = _Device.ModelName
            res.SysName = _Device.SysName
            res.SysObjectId = _Device.SysObjectId

            Return res
        End Function

        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
            Dim v30res As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30res)
        End Function
    End Class
End Namespace
