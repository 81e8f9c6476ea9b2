' Builds V50 device objects from V20 ones in two ways. The basic device record is copied field by
' field here. The device data instead goes through the V20-to-V23, V23-to-V30 and V30-to-V50
' converters in turn, with the application option used only by the last stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Namespace V20toV50
    Public Class CConvertDevice
        ''' <summary>
        ''' Convert CDevice from V20 to V50
        ''' </summary>
        ''' <returns></returns>
        Public Shared Function DeviceToV50(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            ' Copies only the firmware version, host address, MAC address, model name and system
            ' name; other V50 properties keep the values a new object starts with. A Nothing
            ' _Device makes the first read throw.
            Dim recRet As New DRADEVIO.bt.psa.v4.DataObjectV50.CDevice
            recRet.FWVersion = _Device.FWVersion
            recRet.HostAddress = _Device.HostAddress
            recRet.MacAddress = _Device.MacAddress
            recRet.ModelName = _Device.ModelName
            recRet.SysName = _Device.SysName
            Return recRet
        End Function

        ''' <summary>
        ''' get device data V50
        ''' </summary>
        ''' <param name="source">device data v20</param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.CDeviceData
            Dim destV30 As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            ' The V20-to-V23 result is passed straight into the V23-to-V30 converter without being
            ' stored.
            Dim srcV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

            Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV50.CConvertDevice.DataDataToV50(srcV30, oAppOption)
        End Function
    End Class
End Namespace
