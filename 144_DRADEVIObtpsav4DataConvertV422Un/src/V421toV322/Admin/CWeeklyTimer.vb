' Copies a V421 weekly timer setting into the V322 form field by field. ConvertItem is the entry
' point and hands the schedule list, the lunch break and the overtime parts to the other three
' shared functions. ConvertItem, ConvertLunchTime and ConvertOverTime fill a passed-in destination
' when one is given and create one only when it is Nothing, so existing V322 objects are updated
' in place. ConvertList always builds a new collection. No source part is checked for null, so the
' source and all its nested objects must exist.
Namespace V421toV322.Admin
	''' <summary>
	'''   週間タイマー設定クラス
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		'''   週間タイマー設定オブジェクトデータ変換
		''' </summary>
		''' <param name="source">変換元設定</param>
		''' <param name="dest">変換先設定</param>
		''' <returns>変換先設定</returns>
		Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, Optional ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) _
		 As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

			' dest is ByRef, so a caller that passed a Nothing variable gets the new object
			' through that variable as well as through the return value.
			If dest Is Nothing Then dest = New DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

			With dest
				.IsEnable = source.IsEnable

				' 週間タイマー設定リスト
				If source.WeeklyTimerSettingList.Count = 0 Then
					' The list is replaced in both branches and never merged with entries already
					' in dest. An empty source gives an empty V322 collection.
					.WeeklyTimerSettingList = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' 昼休み設定
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				' 時間外設定
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				' 許可設定
				With .Permission
					' Permission itself is not replaced, so dest must already hold a Permission
					' object. Only these two flags are carried over.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		'''   週間タイマー設定リスト
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
		 As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim n As Integer = 0
			Dim dest As New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim setting As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			' Entries are converted in index order, so item n of the result matches item n of the
			' source. With Count 0 the body never runs.
			For n = 0 To sourceList.Count - 1
				' A fresh V322 setting is made for each entry, so no two list items share an
				' instance.
				setting = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With setting
					.IsEnable = sourceList.Item(n).IsEnable
					.Week = sourceList.Item(n).Week
					' OnTime and OffTime are written into rather than assigned, so the new setting
					' must already contain both objects.
					With .OnTime
						.Enable = sourceList.Item(n).OnTime.Enable
						.GmtDirection = sourceList.Item(n).OnTime.GmtDirection
						.Hour = sourceList.Item(n).OnTime.Hour
						.Minute = sourceList.Item(n).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList.Item(n).OffTime.Enable
						.GmtDirection = sourceList.Item(n).OffTime.GmtDirection
						.Hour = sourceList.Item(n).OffTime.Hour
						.Minute = sourceList.Item(n).OffTime.Minute
					End With
				End With
				dest.Add(setting)
			Next

			Return dest
		End Function

		''' <summary>
		'''   昼休み設定データ変換
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, Optional ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing) _
		 As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If dest Is Nothing Then dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

			With dest
				.IsEnable = source.IsEnable
				' As with the list entries, OnTime and OffTime of dest are filled in place and
				' must already exist.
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
		'''   時間外設定データ変換
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, Optional ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing) _
		 As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

			If dest Is Nothing Then dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

			With dest
				.IsEnable = source.IsEnable
				' The password value is copied unchanged along with its enable flag.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

	End Class
End Namespace
