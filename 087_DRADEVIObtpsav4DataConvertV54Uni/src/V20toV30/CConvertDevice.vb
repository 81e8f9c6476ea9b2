Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace V20toV30
	''' <summary>
	''' DATAOBJECT V20. => DATAOBJECT V30. クラス：Deviceの変換
	''' </summary>
	Public Class CConvertDevice

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   Deviceに含まれるCDeviceDataを変換します。
		''' </summary>
		''' <param name="_Device">CDateオブジェクト</param>
		''' <returns>Deviceオブジェクト</returns>
		Public Overloads Shared Function DeviceToV30(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice
			' The whole conversion is handed to the v3 library's converter. This class adds no
			' mapping of its own.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DeviceToV30(_Device)
		End Function

		''' <summary>
		''' DATAOBJECT V20. => DATAOBJECT V30.
		'''   Dataオブジェクトを変換します
		''' </summary>
		''' <param name="source">DATAOBJECT V20.のDataオブジェクト</param>
		''' <returns>DATAOBJECT V30.のDataオブジェクト</returns>
		Public Overloads Shared Function DataDataToV30(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) _
			As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
			' Also handed over unchanged to the v3 converter, so any change to the mapping belongs
			' there.
			Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30.CConvertDevice.DataDataToV30(source)
		End Function


	End Class
End Namespace
