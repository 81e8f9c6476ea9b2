' Converts a whole V30 device, or its device data, straight to V20 through the v3 DataConvertV30
' V30toV20 converter, with no intermediate V23 step, unlike the per-setting converters next to it.
Namespace V30toV20
Public Class CConvertDevice
	Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.CDevice
		ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
		Return ret
	End Function

	Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
		ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
		Return ret
	End Function

End Class
End Namespace
