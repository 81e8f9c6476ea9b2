' Converts the weekly timer admin setting from the V401 data model into the V611 one, copying
' field by field into a destination the caller supplies or a new one. ConvertItem is the entry
' point: it copies the top-level flag, then hands the per-day schedule list to ConvertList and the
' lunch and overtime parts to ConvertLunchTime and ConvertOverTime. The lunch and overtime
' converters follow the same fill-or-create pattern on their own destination objects. The source
' and every nested member it reads must be non-Nothing, because they are dereferenced without
' checks.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter

Namespace V401toV611.Admin

''' <summary>
'''【WeeklyTimer Setting Class】
''' </summary>
''' <remarks>
''' </remarks>
Public Class CWeeklyTimer

	''' <summary>
	'''  【ConvertItem】
	''' </summary>
	''' <remarks>
	''' </remarks>
	Public Shared Function ConvertItem(source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

		' The destination is created only when none is given, so callers can either reuse an
		' existing V611 object or pass Nothing; because dest is ByRef, the caller's variable also
		' receives the new object.
		If dest Is Nothing Then
			dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
		End If

		With dest
			.IsEnable = source.IsEnable
			If source.WeeklyTimerSettingList.Count = 0 Then
				' An empty source list gives a fresh empty collection; the other branch replaces
				' any list dest held before with newly built items, so old entries are never
				' merged.
				.WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
			End If

			'change
			.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
			' Each sub-converter receives dest's current lunch or overtime object and fills it in
			' place, or creates one when it is Nothing, and the result is assigned back to the
			' property.
			.OverTime = ConvertOverTime(source.OverTime, .OverTime)
			' Permission is not created here, so dest must already hold one; only the fax-print
			' and PC-print flags are copied.
			With .Permission
				.FaxPrint = source.Permission.FaxPrint
				.PcPrint = source.Permission.PcPrint
			End With
		End With


		Return dest
	End Function
	Public Shared Function ConvertList(sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim i As Integer = 0
		Dim tmpItem As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
		Dim destList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		destList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		' Items are copied by index, so the order is kept, and each destination entry is newly
		' constructed; on and off times copy the enable flag, GMT direction, hour and minute
		' unchanged, without range checks.
		For i = 0 To sourceList.Count - 1
			tmpItem = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			With tmpItem
				.IsEnable = sourceList(i).IsEnable
				.Week = sourceList(i).Week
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
			destList.Add(tmpItem)
		Next
		Return destList

	End Function
	Public Shared Function ConvertLunchTime(source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

		If dest Is Nothing Then
			dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
	Public Shared Function ConvertOverTime(source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

		If dest Is Nothing Then
			dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
		End If
		With dest
			.IsEnable = source.IsEnable
			' The password and its enable flag are copied as they are, with no transformation.
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With

		Return dest
	End Function


End Class
End Namespace
