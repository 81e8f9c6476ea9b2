' Converts V2.3 device records to V3.2. The basic device identity is copied field by field, while
' device data goes through V3.0 first.
Namespace V23toV32
	Public Class CConvertDevice
		''' <summary>
		''' デバイスML情報を設定する処理
		''' </summary>
		''' <param name="_Device"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As V3.DataObjectV32.CDevice
			Dim _destV32 As New V3.DataObjectV32.CDevice
			' Six identity fields are copied directly with no change, and a Nothing _Device throws
			' here.
			_destV32.FWVersion = _Device.FWVersion
			_destV32.HostAddress = _Device.HostAddress
			_destV32.MacAddress = _Device.MacAddress
			_destV32.ModelName = _Device.ModelName
			_destV32.SysName = _Device.SysName
			_destV32.SysObjectId = _Device.SysObjectId
			Return _destV32
		End Function
		Public Shared Function DataDataToV32(ByVal source As bt.psa.v2.DataObjectV23.Device.CDeviceData) As bt.psa.v3.DataObjectV32.Device.CDeviceData
			'V3.0⇒V3.2
			Dim _iDestV30 As New V3.DataObjectV30.Device.CDeviceData
			' This first hop uses the converter in DataConvertV30, not the V23toV30 converter
			' under DataConvertV32 that the other hops call.
			_iDestV30 = V3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)
			Dim result As V3.DataObjectV32.Device.CDeviceData = V3.DataConvertV32.UnityToUnity.V30toV32.CConvertDevice.DataDataToV32(_iDestV30)

			Return result

		End Function

	End Class

End Namespace
