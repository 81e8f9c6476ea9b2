' Converts a whole V34 device, or its device data, to the V2 data objects by forwarding directly
' to the same-named CConvertDevice in DataConvertV34.UnityToUnity.V34toV20, without the stage
' chain used by the other V34-to-V20 converters.
Namespace V34toV20
	''' <summary>
	''' CDeviceをV34からV20へ変換するもの
	''' </summary>
	Public Class CConvertDevice

		''' <summary>
		''' V34のDeviceからV20のDeviceへ変換を行う
		''' </summary>
		Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
			Return DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DeviceToV20(_Device)

		End Function

		''' <summary>
		''' V34のCDeviceDataの変換を行う
		''' </summary>
		''' <param name="source">変換元のCDeviceDataを指定します。</param>
		''' <returns>変換後のCDeviceDataを返します。</returns>
		Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData

			Return DataConvertV34.UnityToUnity.V34toV20.CConvertDevice.DataDataToV20(source)

		End Function

	End Class
End Namespace
