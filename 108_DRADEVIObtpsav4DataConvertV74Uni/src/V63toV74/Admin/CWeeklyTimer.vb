' Copies an administrator weekly-timer setting from the V63 data objects into the V74 ones, field
' by field and with no value changes. ConvertItem is the entry point: it fills the target, hands
' the schedule list to ConvertList, and passes the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each item converter takes its target ByRef, creates it
' when it is Nothing, writes into it and also returns it, so a caller can pass either an existing
' V74 object or Nothing.
Namespace V63toV74.Admin
Public Class CWeeklyTimer

	Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, _
									   ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
									  ) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

		' Because dest is ByRef, a new object created here also replaces the caller's Nothing
		' variable.
		If (dest Is Nothing) Then
			dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
		End If

		With dest
			.IsEnable = source.IsEnable
			' An empty source list gets a fresh empty V74 collection; ConvertList would give the
			' same result, since its loop would run zero times.
			If source.WeeklyTimerSettingList.Count = 0 Then
				.WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
			End If
			' The current V74 sub-objects are passed in as targets, so they are filled in place
			' when present and created only when Nothing.
			.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
			.OverTime = ConvertOverTime(source.OverTime, .OverTime)
			' Permission is not replaced; its two print flags are written into the Permission
			' object dest already holds.
			.Permission.FaxPrint = source.Permission.FaxPrint
			.Permission.PcPrint = source.Permission.PcPrint

		End With

		Return dest
	End Function

	Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		'====================================================
		'コレクションをコピーするメソッド。
		'
		'====================================================
		Dim Index As Integer = 0
		' Each call builds a new collection and new setting objects, so the result shares no items
		' with any earlier V74 list.
		Dim destList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		'設定数分ループ(設定毎にコピー）
		For Index = 0 To sourceList.Count - 1
			'設定ごとにインスタンスを作成
			Dim dest As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			dest.IsEnable = sourceList.Item(Index).IsEnable
			dest.Week = sourceList.Item(Index).Week
			With dest
				' OnTime and OffTime are not created here; their four time fields are written into
				' the objects the new setting already holds.
				With .OnTime
					.Enable = sourceList.Item(Index).OnTime.Enable
					.GmtDirection = sourceList.Item(Index).OnTime.GmtDirection
					.Hour = sourceList.Item(Index).OnTime.Hour
					.Minute = sourceList.Item(Index).OnTime.Minute
				End With
				With .OffTime
					.Enable = sourceList.Item(Index).OffTime.Enable
					.GmtDirection = sourceList.Item(Index).OffTime.GmtDirection
					.Hour = sourceList.Item(Index).OffTime.Hour
					.Minute = sourceList.Item(Index).OffTime.Minute
				End With

				'Listにカレントのインスタンスをセット
				destList.Add(dest)
			End With
		Next

		Return destList

	End Function

	Public Shared Function ConvertLunchTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime,
											ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
										   ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

		If (dest Is Nothing) Then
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

	Public Shared Function ConvertOverTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime,
										   ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
										  ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

		If (dest Is Nothing) Then
			dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
		End If

		With dest
			.IsEnable = source.IsEnable
			' The overtime password and its enable flag are carried over unchanged.
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With
		Return dest

	End Function
End Class
End Namespace
