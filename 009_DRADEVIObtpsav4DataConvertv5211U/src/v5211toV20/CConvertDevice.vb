' Turns a v5211 device and its device data into their v2.0 counterparts. The device header is
' copied field by field, while the device data goes through the v30 and v23 converters.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace v5211toV20
	Public Class CConvertDevice
		''' <summary>
		''' Convert device from v5.2.1.1 to v2.0 
		''' </summary>
		Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
			' Only the six identity fields below are copied; every other property keeps the value
			' the v2.0 constructor gives it.
			Dim tmpDeviceV20 As New DRADEVIO.bt.psa.v2.DataObject.CDevice()
			tmpDeviceV20.FWVersion = _Device.FWVersion
			tmpDeviceV20.HostAddress = _Device.HostAddress
			tmpDeviceV20.MacAddress = _Device.MacAddress
			tmpDeviceV20.ModelName = _Device.ModelName
			tmpDeviceV20.SysName = _Device.SysName
			tmpDeviceV20.SysObjectId = _Device.SysObjectId
			Return tmpDeviceV20
		End Function

		Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
			' oAppOption reaches only the v5211toV30 step; the later steps convert from the
			' resulting data alone.
			Dim tmpItem As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v5211toV30.CConvertDevice.DataDataToV30(source, oAppOption))
			Return V23toV20.CConvertDevice.DataDataToV23(tmpItem)
		End Function

	End Class
End Namespace
