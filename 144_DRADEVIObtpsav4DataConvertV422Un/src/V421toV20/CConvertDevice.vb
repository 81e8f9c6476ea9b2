' Converts V421 device objects down to V20. The device identity is copied field by field, and the
' device data is chained through the V421toV30, V30toV23 and V23toV20 converters.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV20
Namespace V421toV20

	''' <summary>
	''' 前バージョンへの変換を行う
	''' </summary>
	''' <remarks></remarks>
	Public Class CConvertDevice
		''' <summary>
		''' CDevice
		''' </summary>
		''' <param name="_Device">変換元となる CDevice</param>
		''' <returns>変換先となる CDevice</returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV421.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
			' Only the six identity properties below are copied, and other V20 properties keep
			' their constructor values. A Nothing _Device fails on the first property read.
			Dim v20Device As New DRADEVIO.bt.psa.v2.DataObject.CDevice
			v20Device.FWVersion = _Device.FWVersion
			v20Device.HostAddress = _Device.HostAddress
			v20Device.MacAddress = _Device.MacAddress
			v20Device.ModelName = _Device.ModelName
			v20Device.SysName = _Device.SysName
			v20Device.SysObjectId = _Device.SysObjectId
			Return v20Device
		End Function

		''' <summary>
        ''' CdeviceData変換
		''' </summary>
        ''' <param name="source">変換元となる CdeviceData</param>
        ''' <returns>変換先となる CdeviceData</returns>
		''' <remarks></remarks>
        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' Innermost call first: V421 to V30, then V30 to V23. The last stage is the V23toV20
            ' converter's DataDataToV23 method, whose result is returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.CConvertDevice.DataDataToV30(source)))
        End Function
	End Class
End Namespace
