' Maps V53 device objects to the V23 model: basic identity fields are copied directly, and full
' device data is converted in two hops via V30.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV23
	Public Class CConvertDevice

		Public Shared Function DeviceToV23(ByVal _Device As CDevice) As v2.DataObjectV23.CDevice
			Dim dev As New v2.DataObjectV23.CDevice()
			dev.FWVersion = _Device.FWVersion
			dev.HostAddress = _Device.HostAddress
			dev.MacAddress = _Device.MacAddress
			dev.ModelName = _Device.ModelName
			dev.SysName = _Device.SysName
			dev.SysObjectId = _Device.SysObjectId
			Return dev
		End Function

		''' <summary>
		''' oAppOption is used only by the V53-to-V30 hop; the V30-to-V23 hop takes just the
		''' intermediate data.
		''' </summary>
		Public Shared Function DataDataToV23(ByVal source As Device.CDeviceData, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObjectV23.Device.CDeviceData
			Dim v30 As v3.DataObjectV30.Device.CDeviceData = UnityToUnity.V53toV30.CConvertDevice.DataDataToV30(source, oAppOption)
			Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30)
		End Function
	End Class
End Namespace
