' Copies a weekly power timer setting from the 66s data model into the V611 model. ConvertItem is
' the entry point: it fills the destination's enable flag, schedule list, lunch-time window,
' overtime settings and print permissions. It hands the list to ConvertList and the two
' sub-objects to ConvertLunchTime and ConvertOverTime. Each function that takes a ByRef
' destination creates it when it is Nothing, so the caller's variable ends up pointing at the
' object returned. The source and its nested members are read without Nothing checks, so they must
' be present.
Imports KBaseV611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports KBase66s = DRADEVIO.bt.psa.v4.DataObjectV66s
Namespace V66stoV611.Admin
#Region "CPowerSaveSetting"
Public Class CWeeklyTimer
	''' -定型項目変換
	Public Shared Function ConvertItem(ByVal source As KBase66s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As KBaseV611.Device.AdminSetting.Permanent.CWeeklyTimer) As KBaseV611.Device.AdminSetting.Permanent.CWeeklyTimer
		' Because dest is ByRef, creating it here also sets the caller's variable, so a caller can
		' pass Nothing and use either the argument or the return value.
		If dest Is Nothing Then
			dest = New KBaseV611.Device.AdminSetting.Permanent.CWeeklyTimer
		End If

		With dest
			.IsEnable = source.IsEnable
			' Either branch leaves a new V611 collection that is not shared with the source, and
			' an empty source yields an empty list.
			If source.WeeklyTimerSettingList.Count = 0 Then
				.WeeklyTimerSettingList = New KBaseV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
			End If
			' The existing LunchTime object is passed as the destination. It is updated in place
			' when present and created when Nothing, and the result is assigned back either way.
			.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
			.OverTime = ConvertOverTime(source.OverTime, .OverTime)
			With .Permission
				.FaxPrint = source.Permission.FaxPrint
				.PcPrint = source.Permission.PcPrint
			End With
		End With

		Return dest
	End Function
	''' -定型項目変換
	Public Shared Function ConvertList(ByVal sourceList As KBase66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As KBaseV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim index As Integer = 0
		Dim destList As New KBaseV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim s As KBaseV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

		' Builds one new V611 entry per source entry in the same order, so source index 0 becomes
		' result index 0. A source with Count 0 gives an empty collection.
		For index = 0 To sourceList.Count - 1
			s = New KBaseV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			With s
				.IsEnable = sourceList.Item(index).IsEnable
				' Week and the On/Off time parts are copied as they are, with no range check or
				' conversion of GmtDirection, Hour or Minute.
				.Week = sourceList.Item(index).Week
				With .OnTime
					.Enable = sourceList.Item(index).OnTime.Enable
					.GmtDirection = sourceList.Item(index).OnTime.GmtDirection
					.Hour = sourceList.Item(index).OnTime.Hour
					.Minute = sourceList.Item(index).OnTime.Minute

				End With

				With .OffTime
					.Enable = sourceList.Item(index).OffTime.Enable
					.GmtDirection = sourceList.Item(index).OffTime.GmtDirection
					.Hour = sourceList.Item(index).OffTime.Hour
					.Minute = sourceList.Item(index).OffTime.Minute

				End With

			End With
			destList.Add(s)
		Next
		Return destList

	End Function
	''' -定型項目変換
	Public Shared Function ConvertLunchTime(ByVal source As KBase66s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As KBaseV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As KBaseV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
		If dest Is Nothing Then
			dest = New KBaseV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
	''' -定型項目変換
	Public Shared Function ConvertOverTime(ByVal source As KBase66s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As KBaseV611.Device.AdminSetting.Permanent.Parameter.COverTime) As KBaseV611.Device.AdminSetting.Permanent.Parameter.COverTime
		If dest Is Nothing Then
			dest = New KBaseV611.Device.AdminSetting.Permanent.Parameter.COverTime
		End If

		With dest
			.IsEnable = source.IsEnable
			' Password and its enable flag are carried over unchanged alongside IsEnable.
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With

		Return dest
	End Function

End Class
#End Region

End Namespace
