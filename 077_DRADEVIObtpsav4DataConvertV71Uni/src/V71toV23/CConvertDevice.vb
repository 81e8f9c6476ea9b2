' Builds V23 device objects from V71 ones. DeviceToV23 copies six identity fields directly into a
' new object, while DataDataToV23 converts through V30.
Namespace V71toV23
	Public Class CConvertDevice
		Public Shared Function DeviceToV23(ByVal _Device As v4.DataObjectV71.CDevice) As v2.DataObjectV23.CDevice
			' A new object is built on each call, and V23 fields not copied below keep their
			' defaults.
			Dim addData As New v2.DataObjectV23.CDevice
			With addData
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return addData
		End Function
		''' <summary>
		''' oAppOption is used only by the V71-to-V30 step; the V30-to-V23 step receives just the
		''' intermediate data.
		''' </summary>
		Public Shared Function DataDataToV23(ByVal source As v4.DataObjectV71.Device.CDeviceData _
												, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
												) As v2.DataObjectV23.Device.CDeviceData
			'V30への変換
			Dim addData As v3.DataObjectV30.Device.CDeviceData = V71toV30.CConvertDevice.DataDataToV30(source, oAppOption)

			'V23への変換
			Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(addData)
		End Function

	End Class
End Namespace
