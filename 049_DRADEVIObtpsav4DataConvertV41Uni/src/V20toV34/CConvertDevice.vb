' Gives this namespace its device-level entry points; each passes its V20 argument straight to the
' matching V20toV34 converter in the DataConvertV34 library and returns the V34 result.
Imports CBaseObj2 = DRADEVIO.bt.psa.v2.DataObject
Imports CBaseObj23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports CBaseObj3 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CBaseObj4 = DRADEVIO.bt.psa.v4.DataObjectV34
Namespace V20toV34
	''' <summary>
	''' Class CConvertDevice
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' Unlike the per-setting classes, this method runs no V23 or V30 stage of its own, so the
		''' whole jump is delegated.
		''' </summary>
		Public Shared Function DeviceToV34(ByVal _Device As CBaseObj2.CDevice) As CBaseObj4.CDevice
			Return v4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DeviceToV34(_Device)
		End Function

		Public Shared Function DataDataToV34(ByVal source As CBaseObj2.Device.CDeviceData) As CBaseObj4.Device.CDeviceData
			Return v4.DataConvertV34.UnityToUnity.V20toV34.CConvertDevice.DataDataToV34(source)
		End Function
	End Class
End Namespace
