' Exposes the V34-to-V41 weekly timer conversion in this namespace. Each of the four methods
' forwards its arguments unchanged to the method of the same name in
' DataConvertV41.UnityToUnity.V34toV41.Admin.CWeeklyTimer and returns its result. ConvertItem
' covers a whole timer and ConvertList a collection of timer settings. ConvertLunchTime and
' ConvertOverTime cover the two single time settings, so a caller can convert one part without the
' whole.
#Region "定型文"
Imports DRADEVIO.bt.psa.v4.DataConvertV30
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Namespace V34toV41.Admin

	''' <summary>
	''' CWeeklyTimer 変換クラス
	''' </summary>
	''' <remarks></remarks>
	Public Class CWeeklyTimer

		#Region " Function(Public Static) "

		#Region "ConvertItem"

		''' <summary>（機能説明）Axis3000 データ構造からAxis3000CB3UNI データ構造へ変換する
		''' CWeeklyTimer 変換クラス
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <param name="dest">変換先インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>（備考）
		'''----------------------------------------------------------------------</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
																			 ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer _
																			 ) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

			' dest is forwarded ByRef, so a timer object created by the delegate also reaches the
			' caller's variable.
			Return DataConvertV41.UnityToUnity.V34toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

		End Function

		#End Region

		#Region "ConvertList"

		''' <summary>（機能説明）Axis3000 データ構造からAxis3000CB3UNI データ構造へ変換する
		''' CWeeklyTimer.ProjectorItem　コレクションデータ変換
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>（備考）
		'''----------------------------------------------------------------------</remarks>
		Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' The collection is converted without a dest, so the returned collection comes
			' entirely from the delegate.
			Return DataConvertV41.UnityToUnity.V34toV41.Admin.CWeeklyTimer.ConvertList(source)

		End Function
		#End Region

		#Region "ConvertLunchTime"

		''' <summary>（機能説明）Axis3000 データ構造からAxis3000CB3UNI データ構造へ変換する
		''' CWeeklyTimer.ProjectorItem　コレクションデータ変換
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>（備考）
		'''----------------------------------------------------------------------</remarks>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
																			 ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

			' Lunch time is converted on its own; as with ConvertItem, a dest created by the
			' delegate comes back through ByRef.
			Return DataConvertV41.UnityToUnity.V34toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

		End Function
		#End Region

		#Region "ConvertOverTime"
		''' <summary>（機能説明）Axis3000 データ構造からAxis3000CB3UNI データ構造へ変換する
		''' CWeeklyTimer.ProjectorItem　コレクションデータ変換
		''' </summary>
		''' <param name="source">変換元インスタンス</param>
		''' <returns>変換先インスタンス</returns>
		''' <remarks>（備考）
		'''----------------------------------------------------------------------</remarks>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
																			 ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

			' Over time is handled like lunch time, with dest forwarded ByRef and the delegate's
			' result returned unchanged.
			Return DataConvertV41.UnityToUnity.V34toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

		End Function
		#End Region

		#End Region

	End Class

End Namespace
#End Region
