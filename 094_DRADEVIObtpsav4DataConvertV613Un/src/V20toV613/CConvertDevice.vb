' Converts a version 2.0 device and its device data to version 6.1.3. The device header is copied
' field by field here. The device data instead goes through the 2.0 to 2.3, 2.3 to 3.0 and 3.0 to
' 6.1.3 converters in that order.
Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V20toV613
	Public Class CConvertDevice
#Region "共通クラス"

		''' <summary>
		''' Version2.0のCDeviceをVersion6.1.3のCDeviceに変換します。
		''' </summary>
		''' <param name="_Device">Version2.0のCDevice</param>
		''' <returns>変換後のCDevice</returns>
		Public Shared Function DevicetoV613(ByVal _Device As BRIBERIA.v2.DataObject.CDevice) As BRIBERIA.v4.DataObjectV613.CDevice
			' Only the firmware version, host address, MAC address, model name and system name are
			' carried over. Every other member keeps the value a new 6.1.3 CDevice starts with.
			Dim olddevice As New BRIBERIA.v4.DataObjectV613.CDevice
			olddevice.FWVersion = _Device.FWVersion
			olddevice.HostAddress = _Device.HostAddress
			olddevice.MacAddress = _Device.MacAddress
			olddevice.ModelName = _Device.ModelName
			olddevice.SysName = _Device.SysName
			Return olddevice
		End Function

		''' <summary>
		''' DataObjectを処理するクラスです。
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="IsMonochrome">モノクロ機かどうか</param>
		Public Shared Function DataDatatoV613(ByVal source As BRIBERIA.v2.DataObject.Device.CDeviceData, ByVal oAppOption As BRIBERIA.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As BRIBERIA.v4.DataObjectV613.Device.CDeviceData
			Dim sourceData As New BRIBERIA.v3.DataObjectV30.Device.CDeviceData
			' The data is first raised to 2.3 and then to 3.0, so the final step always receives a
			' 3.0 object.
			sourceData = BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(BRIBERIA.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source))

			' oAppOption and IsMonochrome are not used by the first two steps and reach only the
			' 3.0 to 6.1.3 conversion.
			Return BRIBERIA.v4.DataConvertV613.UnityToUnity.V30toV613.CConvertDevice.DataDatatoV613(sourceData, oAppOption, IsMonochrome)

		End Function


#End Region
	End Class
End Namespace
