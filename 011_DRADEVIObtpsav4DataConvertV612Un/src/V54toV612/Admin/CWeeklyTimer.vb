' Converts a v54 weekly timer admin setting into its v612 counterpart by copying each field.
' ConvertItem fills the top-level object and hands the schedule list, lunch time and overtime
' parts to ConvertList, ConvertLunchTime and ConvertOverTime, then stores their results back on
' the destination. The item converters reuse a destination passed in by reference and create one
' only when it is Nothing, so a caller may convert into an existing object. ConvertList always
' builds a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent

Namespace V54toV612.Admin
	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
			' Because dest is ByRef, an object created here also replaces the caller's Nothing
			' variable, and the same object is returned.
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable
				' Source and its list must be non-Nothing here, since Count is read directly; an
				' empty source list gets a fresh empty collection.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current LunchTime of dest is passed as the target so an existing object is
				' updated in place; when it is Nothing, ConvertLunchTime creates one, and the
				' assignment stores the result.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is written in place, so dest must already hold a Permission object.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim destList As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			' Entries are appended in source order, so index i in the result matches index i in
			' the source; a source of 0 items loops zero times and yields an empty collection.
			For i = 0 To sourceList.Count - 1
				dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With dest
					.IsEnable = sourceList(i).IsEnable
					.Week = sourceList(i).Week
					' OnTime and OffTime are filled in place, relying on a new v612 setting
					' already holding both objects.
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
				destList.Add(dest)
			Next
			Return destList
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

		Public Shared Function ConvertOverTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
			End If
			With dest
				.IsEnable = source.IsEnable
				' The password is copied unchanged along with its enable flag.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With
			Return dest
		End Function

	End Class
End Namespace
