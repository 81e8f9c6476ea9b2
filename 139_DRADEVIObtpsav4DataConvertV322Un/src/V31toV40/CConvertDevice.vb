Namespace V31toV40
	''' <summary>
	''' Forwards whole-device and device-data conversion to V40 without checks of its own.
	''' </summary>
	Public Class CConvertDevice

		''' <summary>
		''' [Method]Convert V31 Device Infomation to V40 Device Infomation
		''' </summary>
		''' <param name="_Device">V31 Device Infomation</param>
		''' <returns>V40 Device Infomation</returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV40(ByVal _Device As v3.DataObjectV31.CDevice) As v4.DataObjectV40.CDevice

			' _Device is passed as is, so a null device reaches the target converter unchanged.
			Dim device As v4.DataObjectV40.CDevice = v4.DataConvertV40.UnityToUnity.V31toV40.CConvertDevice.DeviceToV40(_Device)

			Return device
		End Function

		''' <summary>
		''' [Method]Convert V31 System information to V40 System information
		''' </summary>
		''' <param name="source">V31 System information</param>
		''' <returns>V40 System information</returns>
		''' <remarks></remarks>
		Public Shared Function DataDataToV40(ByVal source As v3.DataObjectV31.Device.CDeviceData) As v4.DataObjectV40.Device.CDeviceData

			Dim deviceData As v4.DataObjectV40.Device.CDeviceData = v4.DataConvertV40.UnityToUnity.V31toV40.CConvertDevice.DataDataToV40(source)

			Return deviceData
		End Function

	End Class

End Namespace
