' Converts V42 device objects to V345 ones, either a whole device or only its device data, by
' forwarding each call to the UnityToUnity.V42toV345 converter of the same name.
Imports BO = DRADEVIO.bt.psa.v4.DataObjectV42
Imports Mk = DRADEVIO.bt.psa.v4.DataObjectV345
Imports Cvt = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV345

Namespace V42toV345

	''' <summary>
	''' Device converter
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice

#Region "Device - Device Data"
		' Convert MFPData from V42 to V345
		Shared Function DeviceToV345(ByVal _Device As BO.CDevice) As Mk.CDevice
			Return Cvt.CConvertDevice.DeviceToV345(_Device)
		End Function

		' Convert MFPDatas
		Shared Function DataDataToV345(ByVal _DeviceData As BO.Device.CDeviceData) As Mk.Device.CDeviceData
			Return Cvt.CConvertDevice.DataDataToV345(_DeviceData)
		End Function
#End Region

	End Class
End Namespace
