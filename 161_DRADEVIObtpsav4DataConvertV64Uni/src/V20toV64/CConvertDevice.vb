' Converts device identity and device data from the v2 objects to V64. Identity fields are copied
' directly, while device data passes through the V20toV23, V23toV30 and V30toV64 converters in
' that order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV64
    Public Class CConvertDevice

        Public Shared Function DevicetoV64(ByVal _Device As DataObject.CDevice) As DataObjectV64.CDevice
            ' Only the five fields below are copied; anything else on the new object keeps what
            ' the V64 constructor gives it.
            Dim _newDev As DataObjectV64.CDevice = New DataObjectV64.CDevice

            _newDev.FWVersion = _Device.FWVersion
            _newDev.HostAddress = _Device.HostAddress
            _newDev.MacAddress = _Device.MacAddress
            _newDev.ModelName = _Device.ModelName
            _newDev.SysName = _Device.SysName

            Return _newDev
        End Function
        Public Shared Function DataDatatoV64(ByVal source As DataObject.Device.CDeviceData, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption,
                                             ByVal IsMonochrome As Boolean) As DataObjectV64.Device.CDeviceData

            Dim source_V30 As DataObjectV30.Device.CDeviceData = New DataObjectV30.Device.CDeviceData()
            ' The object created on the line above is replaced by the chained result; the app
            ' option and monochrome flag are applied only in the last stage.
            source_V30 = DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            Dim resultV64 As DataObjectV64.Device.CDeviceData = DataConvertV64.UnityToUnity.V30toV64.CConvertDevice.DataDatatoV64(source_V30, oAppOption, IsMonochrome)

            Return resultV64
        End Function
    End Class
End Namespace
