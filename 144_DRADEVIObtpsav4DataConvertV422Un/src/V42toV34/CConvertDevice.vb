Imports DRADEVIO.bt.psa.v4
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports CConvert = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV34.CConvertDevice


Namespace V42toV34
	Public Class CConvertDevice

		''' <summary>
		''' Convert Device Object from Ver 42 -> Ver 34.
		''' </summary>
		''' <returns>New Device Object for Ver 34.</returns>
		''' <param name="_Device">Old Device Object from Ver 42</param>
		Public Shared Function DeviceToV34( _
				ByVal _Device As V42.CDevice _
		) As V34.CDevice
			' The whole-device conversion is done by the 4.2 library. This wrapper adds no checks
			' of its own.
			Return CConvert.DeviceToV34(_Device)
		End Function

		''' <summary>
		''' Convert Device Data from Ver 42-> Ver 34.
		''' </summary>
		''' <returns>New Device Data for Ver 34.</returns>
		''' <param name="_DeviceData">Old Device Data for ver 42.</param>
		Public Shared Function DataDataToV34( _
				ByVal _DeviceData As V42.Device.CDeviceData _
		) As V34.Device.CDeviceData
			' This converts only the CDeviceData part, not a whole CDevice. The method name
			' matches the 4.2 method it calls.
			Return CConvert.DataDataToV34(_DeviceData)
		End Function

	End Class
End Namespace
