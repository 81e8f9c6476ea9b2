' Converts V322 weekly timer settings into V70 form. ConvertItem copies the top-level switch and
' print permissions, and hands the per-day list to ConvertList and the lunch and overtime blocks
' to ConvertLunchTime and ConvertOverTime. Each of those fills a given or new destination object,
' so existing nested objects on dest are reused rather than replaced.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV70

Namespace V322toV70.Admin
	''' <summary>
	''' 週間タイマー設定
	''' </summary>
	''' <remarks></remarks>
	Public Class CWeeklyTimer

		''' <summary>
		''' 1項目変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Device.AdminSetting.Permanent.CWeeklyTimer) As Device.AdminSetting.Permanent.CWeeklyTimer

			If dest Is Nothing Then
				dest = New Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				' Both branches assign a new collection, so any list already on dest is discarded;
				' for an empty source the result is the same empty collection ConvertList would
				' give.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					' 週間タイマーリスト
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' ランチタイム設定
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				' 残業設定
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				'  オプション
				With .Permission
					' Only FaxPrint and PcPrint are carried across; Permission must already exist
					' on both dest and source.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With

			Return dest
		End Function

		''' <summary>
		''' 全項目変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' 1.新しい変換先を作成する
			Dim _WeeklyTimerSettingList As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim _WeeklyTimerSetting As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			Dim i As Integer = 0

			' 2.ソースから変換先のリストへ書き換える
			For i = 0 To source.Count - 1

				' A fresh setting object is made for each source entry so the V70 list shares no
				' objects with another list; order and count match the source.
				_WeeklyTimerSetting = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

				With _WeeklyTimerSetting
					' 有効・無効
					.IsEnable = source(i).IsEnable
					' 曜日
					.Week = source(i).Week

					' オン時刻
					With .OnTime
						' On and off times take Enable, GmtDirection, Hour and Minute as they are,
						' with no time-zone adjustment in this method.
						.Enable = source(i).OnTime.Enable
						.GmtDirection = source(i).OnTime.GmtDirection
						.Hour = source(i).OnTime.Hour
						.Minute = source(i).OnTime.Minute
					End With

					' オフ時刻
					With .OffTime
						.Enable = source(i).OffTime.Enable
						.GmtDirection = source(i).OffTime.GmtDirection
						.Hour = source(i).OffTime.Hour
						.Minute = source(i).OffTime.Minute
					End With
				End With

				' 変換後リストに設定する
				_WeeklyTimerSettingList.Add(_WeeklyTimerSetting)
			Next

			' 変換したデータを返す
			Return _WeeklyTimerSettingList
		End Function

		''' <summary>
		''' 1項目変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.CLunchTime) As Device.AdminSetting.Permanent.Parameter.CLunchTime

			' Reuses the caller's LunchTime object when present; because dest is ByRef, a newly
			' created one is written back as well as returned.
			If dest Is Nothing Then
				dest = New Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			With dest
				.IsEnable = source.IsEnable
				' オン時刻
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With

				' オフ時刻
				With .OffTime
					.Enable = source.OffTime.Enable
					.GmtDirection = source.OffTime.GmtDirection
					.Hour = source.OffTime.Hour
					.Minute = source.OffTime.Minute
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' 1項目変換処理
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.COverTime) As Device.AdminSetting.Permanent.Parameter.COverTime

			' Same pattern as ConvertLunchTime: reuse or create, then overwrite; the overtime
			' password and its enable flag are assigned directly.
			If dest Is Nothing Then
				dest = New Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

	End Class
End Namespace
