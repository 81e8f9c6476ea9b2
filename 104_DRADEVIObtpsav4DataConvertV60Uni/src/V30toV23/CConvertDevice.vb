Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports V23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V30toV23
	''' <summary>
	''' The class to convert the DataObject V30 of Unity to the V23 version.
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' Convert Device Data from v30 of unity to v23 of unity.
		''' </summary>
		''' <param name="_Device">Device Data From v30</param>
		''' <returns>Device Data From v23</returns>
		Public Overloads Shared Function DeviceToV23( _
				ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice _
		) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

			' Whole-device conversion is done entirely by the V30 converter. This overload only
			' forwards the call.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_Device)

		End Function

#Region "Methods added for Unity Addressing"

		''' <summary>
		''' Convert Device Item for one device from v30 to v23 datafile.
		''' </summary>
		''' <param name="source">The v30 datafile item</param>
		''' <returns>The v23 datafile item</returns>
		''' <remarks>
		''' This method was added for the methods of the UnityAddressing.
		''' </remarks>
		Public Overloads Shared Function DataDataToV23( _
				ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData _
		) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
			' Converts the data of one device (CDeviceData), not a whole CDevice, and is forwarded
			' unchanged.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(source)
		End Function

#End Region


	End Class
End Namespace
