Namespace V30toV20
    Public Class CConvertDevice
		
		''' <summary>
		''' Convert from Deviceinfo (V30) to CDevice (V20)
		''' </summary>
		Public Shared Function DeviceToV20(_Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
			' Unlike the other V30toV20 classes here, device data goes straight to the v3
			' library's converter, with no V23 step in this class.
			Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
		End Function
		
		''' <summary>
		''' Convert from CDeviceData V30 to CDeviceData V20
		''' </summary>
		Public Shared Function DataDataToV20(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
			Return v3.DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
		End Function
		
	End Class
End Namespace
