' Converts a device and its data from V23 to V521. The device's identity fields are copied
' directly. The device data goes to V30 first and then to V521, together with the app options and
' the monochrome flag.
Imports CDeviceV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CDeviceDataV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports AppOptionV23 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports CDeviceV521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports CDeviceDataV521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device

Imports CDeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CDeviceDataV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V23toV30Convert = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice
Imports V30toV52Convert = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.CConvertDevice

Namespace V23toV521

	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.CConvertDevice
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' Convert Device from Object V23 to V521
		''' </summary>
		Public Shared Function DevicetoV521(ByVal _Device As CDeviceV23.CDevice) As CDeviceV521.CDevice
			' Only these six identity properties are copied across, with no V30 hop. Any other
			' property of the new object keeps whatever the V521 constructor gives it.
			Dim DeviceV521 As New CDeviceV521.CDevice
			DeviceV521.FWVersion = _Device.FWVersion
			DeviceV521.HostAddress = _Device.HostAddress
			DeviceV521.MacAddress = _Device.MacAddress
			DeviceV521.ModelName = _Device.ModelName
			DeviceV521.SysName = _Device.SysName
			DeviceV521.SysObjectId = _Device.SysObjectId
			Return DeviceV521
		End Function

		''' <summary>
		''' Convert DataType from Object V23 to V521
		''' </summary>
		Public Shared Function DataDatatoV521(ByVal source As CDeviceDataV23.CDeviceData, ByVal oAppOption As AppOptionV23.CAppOption, ByVal IsMonochrome As Boolean) As CDeviceDataV521.CDeviceData
			Dim oDeviceDataV30 As New CDeviceDataV30.CDeviceData

			oDeviceDataV30 = V23toV30Convert.DataDataToV30(source)

			' The app options and the monochrome flag reach only the V30-to-V521 step; the
			' V23-to-V30 step converts the data without them.
			Dim oDeviceDataV52 = V30toV52Convert.DataDatatoV521(oDeviceDataV30, oAppOption, IsMonochrome)

			Return oDeviceDataV52

		End Function

	End Class
End Namespace
