' Converts device identity and device data from v2 to V53; identity fields are copied directly,
' while device data is passed through the V23, V30 and V53 converters.
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV53
	''' <summary>
	''' Shared, stateless device conversions.
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' デバイス情報 旧バージョン -> V53
		''' </summary>
		''' <returns></returns>
		''' <remarks>
		''' - デバイス情報として必要なModelNameは、バージョン情報V2において追加された処理なので、バージョン情報V2以前の階層ではModelNameは無い<br/>
		''' - 親で呼び出し元がModelNameを取得する</remarks>
		Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
			' A new V53 device is filled by copying five fields straight across, without any
			' intermediate version; no other fields of the v2 device are carried over.
			Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
			dest.FWVersion = _Device.FWVersion
			dest.HostAddress = _Device.HostAddress
			dest.MacAddress = _Device.MacAddress
			dest.ModelName = _Device.ModelName
			dest.SysName = _Device.SysName
			Return dest
		End Function

		''' <summary>
		''' デバイスデータ旧バージョン -> V53
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks>
		''' 親インスタンスに渡すためclassになっている
		''' </remarks>
		Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData
			Dim dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
			' DataDataToV23 runs first, then DataDataToV30; oAppOption and IsMonochrome are given
			' only to the final V30toV53 step, which builds the returned V53 device data.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.CConvertDevice.DataDatatoV53(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)), oAppOption, IsMonochrome)
		End Function
	End Class
End Namespace
