' Converts a v2 device and its device data to v3 by calling the V20toV30 converter in
' psa.v3.DataConvertV30 directly. Unlike the sibling converters in this namespace, there is no
' v2.3 intermediate step.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device


Namespace V20toV30
	Public Class CConvertDevice
		''' <summary>
		''' v2のCDeviceをv3のCDeviceに変換する
		''' </summary>
		''' <param name="_Device">v2のCDeivce</param>
		''' <returns>v3のCDevice</returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV30(ByVal _Device As psa.v2.DataObject.CDevice) As CDevice
			' The v2 device goes straight to the v3 library's converter, and its result is
			' returned as is.
			DeviceToV30 = psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
		End Function

		''' <summary>
		''' v2のCDeviceDataをV3のCDeviceDataに変換する
		''' </summary>
		''' <param name="source">v2のCDeviceData</param>
		''' <returns>v3のCDeviceData</returns>
		''' <remarks></remarks>
		Public Shared Function DataDataToV30(ByVal source As psa.v2.DataObject.Device.CDeviceData) As CDeviceData
			DataDataToV30 = psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
		End Function

	End Class
End Namespace
