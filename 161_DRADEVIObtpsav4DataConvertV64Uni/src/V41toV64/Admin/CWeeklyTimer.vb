' Converts a V41 weekly timer admin setting into its V64 counterpart by copying it field by field.
' ConvertItem is the entry point: it fills a V64 object the caller supplies, or a new one when
' Nothing is passed. It hands the schedule list to ConvertList and the lunch and overtime blocks
' to ConvertLunchTime and ConvertOverTime. Each of these helpers creates its target only when it
' is absent and then writes the fields from the source. Calling ConvertItem on an existing target
' therefore overwrites its values in place, and the returned object is the same one left in the
' ByRef argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V41toV64.Admin
Public Class CWeeklyTimer

	''' <summary>
	''' Because dest is ByRef, a caller that passes a variable holding Nothing gets the new object
	''' both through that variable and as the return value.
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As V41.Device.AdminSetting.Permanent.CWeeklyTimer, _
	 ByRef dest As V64.Device.AdminSetting.Permanent.CWeeklyTimer) _
	 As V64.Device.AdminSetting.Permanent.CWeeklyTimer

		If dest Is Nothing Then
			dest = New V64.Device.AdminSetting.Permanent.CWeeklyTimer()
		End If

		With dest
			.IsEnable = source.IsEnable
			' An empty source list yields a fresh empty V64 collection. In either branch the
			' target's previous list is replaced, not merged.
			If source.WeeklyTimerSettingList.Count = 0 Then
				.WeeklyTimerSettingList = New V64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
			End If

			' The target's current LunchTime and OverTime are passed in as dest, so existing
			' sub-objects are filled in place and only missing ones are created.
			.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
			.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

			' Of the permissions, only the fax print and PC print flags are carried over.
			With .Permission
				.FaxPrint = source.Permission.FaxPrint
				.PcPrint = source.Permission.PcPrint
			End With

		End With

		Return dest

	End Function

	''' <summary>
	''' Builds a new collection with one V64 entry per source entry, in the same index order. An
	''' empty source gives an empty collection, and three source settings produce three entries at
	''' indexes 0 to 2.
	''' </summary>
	Public Shared Function ConvertList(ByVal sourceList As V41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
	 As V64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		Dim cnt As Integer = 0
		'Parametr

		Dim sourceItem As V64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
		Dim destList As V64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		destList = New V64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		For cnt = 0 To sourceList.Count - 1
			' Each pass creates a new V64 setting, so no entry object is shared between
			' iterations.
			sourceItem = New V64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			With sourceItem
				.IsEnable = sourceList(cnt).IsEnable
				.Week = sourceList(cnt).Week

				' On and off times are copied field by field, so hour, minute, enable flag and GMT
				' direction keep their V41 values without any range conversion.
				With .OnTime
					.Enable = sourceList(cnt).OnTime.Enable
					.GmtDirection = sourceList(cnt).OnTime.GmtDirection
					.Hour = sourceList(cnt).OnTime.Hour
					.Minute = sourceList(cnt).OnTime.Minute
				End With

				With .OffTime
					.Enable = sourceList(cnt).OffTime.Enable
					.GmtDirection = sourceList(cnt).OffTime.GmtDirection
					.Hour = sourceList(cnt).OffTime.Hour
					.Minute = sourceList(cnt).OffTime.Minute
				End With

			End With

			'Add parameter
			destList.Add(sourceItem)

		Next

		Return destList
	End Function

	''' <summary>
	''' Uses the same create-if-missing pattern as ConvertItem, so an existing lunch time object is
	''' overwritten in place.
	''' </summary>
	Public Shared Function ConvertLunchTime(ByVal source As V41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
	  ByRef dest As V64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V64.Device.AdminSetting.Permanent.Parameter.CLunchTime

		If dest Is Nothing Then
			dest = New V64.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
	''' The overtime password and its enable flag are copied unchanged, and dest is created only
	''' when Nothing is passed.
	''' </summary>
	Public Shared Function ConvertOverTime(ByVal source As V41.Device.AdminSetting.Permanent.Parameter.COverTime, _
		 ByRef dest As V64.Device.AdminSetting.Permanent.Parameter.COverTime) As V64.Device.AdminSetting.Permanent.Parameter.COverTime

		If dest Is Nothing Then
			dest = New V64.Device.AdminSetting.Permanent.Parameter.COverTime()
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
