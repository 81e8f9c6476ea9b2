' Forwards whole-device and device-data conversion from V30 to V20 to the same-named class in the
' v3 converter library. Unlike its sibling converters, it has no intermediate V23 step.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Namespace V30toV20
	Public Class CConvertDevice

#Region "Method"

		Public Shared Function DeviceToV20(ByVal _Device As V30.CDevice) As V20.CDevice
			Return V3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
		End Function

		Public Shared Function DataDataToV20(ByVal source As V30.Device.CDeviceData) As V20.Device.CDeviceData
			Return V3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
		End Function
#End Region


	End Class

End Namespace
