Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V30toV20
	''' -------------------------------------------------------------------------------
	''' <summary>
	'''     Device変換処理クラス
	''' </summary>
	''' -------------------------------------------------------------------------------
	Public Class CConvertDevice
		''' -------------------------------------------------------------------------------
		''' <summary>
		'''     Device変換
		''' </summary>
		''' <param name="_Device">変換元</param>
		''' <returns>変換先</returns>
		''' -------------------------------------------------------------------------------
		Public Shared Function DeviceToV20(ByVal _Device As DataObjectV30.CDevice) As DataObject.CDevice
			'V20へ変換する
			Return DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DeviceToV20(_Device)
		End Function

		''' ------------------------------------------------------------------------------------
		''' <summary>
		'''     データ
		''' </summary>
		''' <param name="source">変換元</param>
		''' <returns>変換先</returns>
		''' <remarks>
		'''     DataSpec 56-XX 参照
		''' </remarks>
		''' ------------------------------------------------------------------------------------
		Public Shared Function DataDataToV20(ByVal source As DataObjectV30.Device.CDeviceData) As DataObject.Device.CDeviceData
			'V20へ変換する
			Return DataConvertV30.UnityToUnity.V30toV20.CConvertDevice.DataDataToV20(source)
		End Function
	End Class
End Namespace
