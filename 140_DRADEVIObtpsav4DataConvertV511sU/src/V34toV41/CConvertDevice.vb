' Entry point for turning a whole V34 device object, or only its device data, into the V41 form.
' Both methods pass the input to the methods of the same name in
' DataConvertV41.UnityToUnity.V34toV41.CConvertDevice.
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V34toV41


	''' <summary>
	''' バージョン41以降UNI用のコンバート機能実装クラス<br/>
	''' バージョン毎のコンバートは本クラスにて行われる。
	''' </summary>
	''' <remarks>
	''' Axis5000以降はUNISPACEとCOBYCA機器に分かれたため、
	''' バージョンで考えても本機能には同一バージョンでのコンバート機能がないため、<br/>
	''' 本クラスはバージョンサフィクスをそん機能として残し実体はUNISPACE内部に記述する。<br/>
	''' なお、コンバート機能をレジストリにて制御している都合上、
	''' UNI側とCOBYCA側のそれぞれで「静的クラス」として扱うため、
	''' Staticはそれぞれ重複して切り替える。
	''' </remarks>
	Public Class CConvertDevice

		#Region " Function(Public Static) "

		#Region "DeviceToV41"
		''' <summary>
		''' CDeviceインスタンスの変換
		''' </summary>
		''' <param name="_Device">変換するCDeviceインスタンス</param>
		''' <returns>変換されたCDeviceインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function DeviceToV41(ByVal _Device As DataObjectV34.CDevice) As DataObjectV41.CDevice
			' The whole device conversion, including any work on its nested settings, is done by
			' the delegate; nothing is changed here.
			Return DataConvertV41.UnityToUnity.V34toV41.CConvertDevice.DeviceToV41(_Device)
		End Function
		#End Region

		#Region "DeviceDataToV41"
		''' <summary>
		''' CDeviceDataの変換
		''' </summary>
		''' <param name="source">変換するCDeviceインスタンス</param>
		''' <returns>変換されたCDeviceインスタンス</returns>
		''' <remarks></remarks>
		Public Shared Function DataDataToV41(ByVal source As DataObjectV34.Device.CDeviceData _
																					) As DataObjectV41.Device.CDeviceData
			' Only the device data part is converted. The method is named DataDataToV41, matching
			' the delegate, so callers must use that name.
			Return DataConvertV41.UnityToUnity.V34toV41.CConvertDevice.DataDataToV41(source)
		End Function
		#End Region

		#End Region

	End Class

End Namespace
