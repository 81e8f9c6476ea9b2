' Builds v5.0 device objects from v2.0 ones. DeviceToV50 copies the identity fields onto a new
' object directly. DataDataToV50 converts the device data through v2.3 and v3.0 before the v3.0 to
' v5.0 step, which is the only one given the application options.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV50
    Public Class CConvertDevice

        Public Shared Function DeviceToV50(ByVal _Device As bt.psa.v2.DataObject.CDevice) As bt.psa.v4.DataObjectV50.CDevice
            Dim obj As New bt.psa.v4.DataObjectV50.CDevice()

            ' Only these five fields are copied; every other property of the new object keeps
            ' whatever the v5.0 constructor sets.
            obj.FWVersion = _Device.FWVersion
            obj.HostAddress = _Device.HostAddress
            obj.MacAddress = _Device.MacAddress
            obj.ModelName = _Device.ModelName
            obj.SysName = _Device.SysName

            Return obj
        End Function

        Public Shared Function DataDataToV50(ByVal source As bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim obj As New bt.psa.v3.DataObjectV30.Device.CDeviceData

            obj = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))
            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(obj, oAppOption)
        End Function

    End Class
End Namespace
