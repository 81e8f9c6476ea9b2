' Converts a whole v2 device and its device data to v3.DataObjectV30. Unlike the other converters,
' it calls the V20toV30 converter in v3.DataConvertV30 directly and does no staging here.
Namespace V20toV30
	Public Class CConvertDevice
		Public Shared Function DeviceToV30(ByVal _Device As v2.DataObject.CDevice) As v3.DataObjectV30.CDevice
			Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
		End Function

#Region "Convert Device Data"
		''' <summary>
		''' Converts device data to the V3.0 format.
		''' </summary>
		Public Overloads Shared Function DataDataToV30(ByVal source As v2.DataObject.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData
			Return v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
		End Function
#End Region

	End Class
End Namespace
