' Passes whole device objects and device data from V30 to V20 straight to the V3 library's
' converter of the same name, with no V23 step.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20

Namespace V30toV20
	Public Class CConvertDevice
		Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
			' Fully qualified, so it binds to the V3 class and not to this one.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
		End Function
		Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
		End Function
	End Class
End Namespace
