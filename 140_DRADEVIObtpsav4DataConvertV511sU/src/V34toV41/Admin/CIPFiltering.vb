' Exposes the V34-to-V41 IP filtering conversion in this namespace. Both calls are forwarded with
' the same arguments to DataConvertV41.UnityToUnity.V34toV41.Admin.CIPFiltering. ConvertItem
' handles a whole filtering setting, and ConvertList handles a single allowed or denied address
' range.
#Region "定型文"
Imports DRADEVIO.bt.psa.v4.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Namespace V34toV41.Admin

	''' <summary>
	''' IPFiltering変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CIPFiltering

		#Region " Function(Public Static) "

		#Region "ConvertItem"
		''' <summary>
		''' [機能説明]  Axis3000CB3 データ構造からAxis3000UNI データ構造へ変換する
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>[備考]
		'''</remarks>
		'''----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
																			 ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering _
																			 ) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering

			' dest is passed on ByRef, so a dest created by the delegate also reaches the caller.
			Return DataConvertV41.UnityToUnity.V34toV41.Admin.CIPFiltering.ConvertItem(source, dest)

		End Function

		#End Region

		#Region "ConvertList"
		''' <summary>
		''' CIPFiltering.フィルタ設定 変換 フィルタリングアドレス設定（AllowRange, DenyRange）
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>[備考]
		'''</remarks>
		'''----------------------------------------------------------------------
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
				As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' No dest is taken for a range, so the returned object is whatever the delegate
			' produces.
			Return DataConvertV41.UnityToUnity.V34toV41.Admin.CIPFiltering.ConvertList(source)

		End Function
		#End Region

		#End Region

	End Class

End Namespace
#End Region
