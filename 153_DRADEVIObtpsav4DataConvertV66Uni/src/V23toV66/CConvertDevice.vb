' Turns a V23 device and its device data into V66 objects. Device identity is copied field by
' field here, while device data goes through the V30 converters.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV66
	Public Class CConvertDevice

		''' <summary>
		''' UnityV2デバイスオブジェクトからUnityV66デバイスオブジェクトへ変換する
		''' </summary>
		''' <param name="_Device">V2オブジェクト</param>
		''' <returns>V66オブジェクト</returns>
		Public Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
			' A fresh V66 device receives six identity values straight from the source, with no
			' V30 step; any other property keeps whatever its constructor set. A Nothing _Device
			' fails with a NullReferenceException at the first read.
			Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
			objDevice.FWVersion = _Device.FWVersion
			objDevice.HostAddress = _Device.HostAddress
			objDevice.MacAddress = _Device.MacAddress
			objDevice.ModelName = _Device.ModelName
			objDevice.SysName = _Device.SysName
			objDevice.SysObjectId = _Device.SysObjectId
			Return objDevice
		End Function

		''' <summary>
		''' V2→V66変換
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns>V66オブジェクト</returns>
		Public Shared Function DataDatatoV66(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, _
										ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
											  ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
            ' oAppOption and IsMonochrome play no part in the V23 to V30 step; only DataDatatoV66
            ' of the V30 stage receives them.
            Dim _DeviceData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            'V2→V3
            _DeviceData = V23toV30.CConvertDevice.DataDataToV30(source)
            'V3→V66
            Return V30toV66.CConvertDevice.DataDatatoV66(_DeviceData, oAppOption, IsMonochrome)
        End Function

    End Class
End Namespace
