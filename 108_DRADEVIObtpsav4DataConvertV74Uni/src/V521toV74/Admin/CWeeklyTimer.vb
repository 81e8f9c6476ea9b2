' Converts a V5.2.1 weekly timer admin setting into its V7.4 counterpart by copying fields one by
' one. ConvertItem is the entry point. It fills the destination object, or creates one when none
' is given, and hands each part to a helper: the per-day schedule list goes to ConvertList, and
' the lunch-time and overtime parts go to ConvertLunchTime and ConvertOverTime. The destination's
' existing lunch-time and overtime objects are passed to those helpers, so they are filled in
' place when present. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent


Namespace V521toV74.Admin

	''' <summary>
	''' 週間タイマー設定の変換クラス
	''' </summary>
	''' <remarks>
	''' V5.2.1 → V7.4
	''' </remarks>
	Public Class CWeeklyTimer

		''' <summary>
		''' 週間タイマー変換
		''' </summary>
		''' <param name="source">元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト </param>
		''' <returns>変換先オブジェクト</returns>
		''' <remarks>
		''' </remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
			' dest is ByRef, so when the caller passes Nothing, the new object is written back to
			' the caller's variable and is also returned.
			If dest Is Nothing Then
				dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable

				' Both branches replace any list already on dest, so entries are never merged. An
				' empty source list gets a fresh empty collection directly.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				'ランチタイム設定
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				'超過勤務タイマー設定
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				'印刷許可
				With .Permission
					' Only FaxPrint and PcPrint are carried over, written into the Permission
					' object dest already holds; a Nothing Permission would throw here.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' 週間タイマー設定コレクションの変換用
		''' </summary>
		''' <param name="sourceList">元オブジェクトリスト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0

			' A new collection is built on every call, and entries are appended in source order.
			' For example, three source entries (i = 0 to 2) give three new settings at the same
			' indexes.
			Dim destList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' For an empty list, Count - 1 is -1, so the loop body never runs and an empty
			' collection is returned.
			For i = 0 To sourceList.Count - 1
				Dim destValue As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
				destValue.IsEnable = sourceList.Item(i).IsEnable
				destValue.Week = sourceList.Item(i).Week
				With destValue
					' These With blocks write into the OnTime and OffTime objects the freshly
					' created setting already holds. Enable, GmtDirection, Hour and Minute are
					' copied unchanged, with no range checks.
					With .OnTime
						.Enable = sourceList.Item(i).OnTime.Enable
						.GmtDirection = sourceList.Item(i).OnTime.GmtDirection
						.Hour = sourceList.Item(i).OnTime.Hour
						.Minute = sourceList.Item(i).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList.Item(i).OffTime.Enable
						.GmtDirection = sourceList.Item(i).OffTime.GmtDirection
						.Hour = sourceList.Item(i).OffTime.Hour
						.Minute = sourceList.Item(i).OffTime.Minute
					End With
				End With
				destList.Add(destValue)
			Next

			Return destList
		End Function

		''' <summary>
		''' ランチタイム設定の変換用
		''' </summary>
		''' <param name="source">元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' This follows the same create-if-Nothing rule as ConvertItem, which passes its own
			' .LunchTime here so that an existing object is filled in place.
			If dest Is Nothing Then
				dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If
			With dest
				.IsEnable = source.IsEnable
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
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
		''' 超過勤務タイマー設定の変換用
		''' </summary>
		''' <param name="source">元オブジェクト</param>
		''' <param name="dest">変換先オブジェクト</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
			' Only the enable flag, the password and the password-enable flag are copied; the
			' password value is taken as is.
			If dest Is Nothing Then
				dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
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
