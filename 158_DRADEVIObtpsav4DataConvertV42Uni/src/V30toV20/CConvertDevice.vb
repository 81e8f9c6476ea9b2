' Gives this library V30-to-V20 entry points for whole devices and device data. Each call is
' forwarded in one step to the v3.0 library's V30toV20 converter, with no v2.3 intermediate.
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Namespace V30toV20
	Public Class CConvertDevice
		Public Sub New()
			'empty constructor
		End Sub
		''' <summary>
		''' Device to v20
		''' </summary>
		Public Shared Function DeviceToV20(ByVal _Device As bt.psa.v3.DataObjectV30.CDevice) As bt.psa.v2.DataObject.CDevice
			Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
		End Function
		Public Shared Function DataDataToV20(ByVal source As bt.psa.v3.DataObjectV30.Device.CDeviceData) As bt.psa.v2.DataObject.Device.CDeviceData
			Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
		End Function
	End Class
End Namespace
