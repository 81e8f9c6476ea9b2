Option Explicit On
Option Strict On

Namespace V322toV20
	''' <summary>
	''' For convert 3.22 data to 2.0 data 
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice
		''' <summary>
		''' Convert for Read data
		''' </summary>
		''' <param name="_Device"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
			' Unlike the other converters here, this does not pass through 4.0. It hands the
			' device to CConvertDevice in the DataConvertV322 namespace.
			Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DeviceToV20(_Device)
		End Function

		''' <summary>
		''' Convert for Read data
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
			' Delegates the same way, with no 4.0 step.
			Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.CConvertDevice.DataDataToV20(source)
		End Function

	End Class
End Namespace
