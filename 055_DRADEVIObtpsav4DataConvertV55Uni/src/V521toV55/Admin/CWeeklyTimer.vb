' Converts the weekly on/off timer settings of a V521 admin profile into the V55 object model,
' field for field. ConvertItem is the entry point. It fills a caller-supplied V55 object or
' creates one, and it rebuilds the day list through ConvertList. It hands the lunch and overtime
' parts to ConvertLunchTime and ConvertOverTime, which follow the same fill-or-create pattern on
' the sub-objects dest already holds. No value is transformed: each V55 field receives the V521
' field of the same name.
Namespace V521toV55.Admin
Public Class CWeeklyTimer
	Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

		' dest is ByRef, so when the caller passes Nothing the new object is also written back to
		' the caller's variable, and that same object is returned.
		If dest Is Nothing Then
			dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
		End If
		With dest
			.IsEnable = source.IsEnable
			' Both branches put a new collection in place of whatever list dest held, so existing
			' V55 entries are replaced rather than merged; an empty source simply yields an empty
			' list.
			If source.WeeklyTimerSettingList.Count = 0 Then
				.WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
			End If
			' The existing sub-object is passed by reference, so the helper updates it in place
			' when present or creates one when it is Nothing; the returned reference is then
			' stored back into the property.
			.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
			.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
			With .Permission
				.FaxPrint = source.Permission.FaxPrint
				.PcPrint = source.Permission.PcPrint
			End With
		End With
		Return dest
	End Function
	' 変換処理
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		Dim i As Integer = 0
		Dim convertedList As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim convertedItem As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
		' Each source entry becomes a fresh V55 setting appended in the same order, so index i of
		' the result matches index i of the source; a source with no entries gives an empty
		' collection.
		For i = 0 To sourceList.Count - 1
			convertedItem = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			With convertedItem
				.IsEnable = sourceList.Item(i).IsEnable
				.Week = sourceList(i).Week
				' On and off times are copied part by part, including the GMT direction, so the
				' clock values carry over unchanged with no time-zone adjustment.
				With .OnTime
					.Enable = sourceList(i).OnTime.Enable
					.GmtDirection = sourceList(i).OnTime.GmtDirection
					.Hour = sourceList(i).OnTime.Hour
					.Minute = sourceList(i).OnTime.Minute
				End With
				With .OffTime
					.Enable = sourceList(i).OffTime.Enable
					.GmtDirection = sourceList(i).OffTime.GmtDirection
					.Hour = sourceList(i).OffTime.Hour
					.Minute = sourceList(i).OffTime.Minute
				End With

			End With
			convertedList.Add(convertedItem)
		Next
		Return convertedList

	End Function
	Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
		If dest Is Nothing Then
			dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
	Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
		If dest Is Nothing Then
			dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
		End If
		With dest
			.IsEnable = source.IsEnable
			' The overtime password is copied exactly as held in the V521 object, together with
			' its IsPasswordEnable flag.
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With
		Return dest
	End Function
End Class
End Namespace
