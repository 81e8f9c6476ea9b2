' Forwards V30-to-V20 conversion of a whole device or its device data to the same-named
' DataConvertV30 converter, adding no logic.
Imports obj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports v32 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V30toV20
Public Class CConvertDevice
	Public Shared Function DeviceToV20(ByVal _Device As obj30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice

		' Null handling and copying belong to the called converter.
		Return v32.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
	End Function

	Public Shared Function DataDataToV20(ByVal source As obj30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

		Return v32.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
	End Function
End Class
End Namespace
