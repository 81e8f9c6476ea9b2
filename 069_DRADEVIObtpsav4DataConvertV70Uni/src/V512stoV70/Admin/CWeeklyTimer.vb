' Converts a V512s weekly timer admin setting into its V70 counterpart. ConvertItem is the entry
' point. It fills the given destination, or a new one when none is given. It rebuilds the per-day
' timer list through ConvertList and hands the lunch-time and overtime sub-objects to
' ConvertLunchTime and ConvertOverTime, which use the same fill-or-create pattern. Values are
' copied field by field with no range checks, so hours and minutes arrive exactly as stored in the
' source.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace V512stoV70.Admin
Public Class CWeeklyTimer

	''' <summary>
	''' Convert Item Method
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer


		' dest is ByRef, so when the caller passes Nothing the newly created object is also
		' written back to the caller's variable, not only returned.
		If dest Is Nothing Then
			dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer()
		End If

		With dest
			.IsEnable = source.IsEnable

			' Either branch replaces the destination list outright, so entries already in dest are
			' discarded rather than merged, and an empty source yields a fresh empty collection.
			If source.WeeklyTimerSettingList.Count = 0 Then
				.WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
			Else
				.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
			End If
			' The current sub-object is passed ByRef and the result is assigned back, so an
			' existing LunchTime is updated in place and a missing one is created.
			.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
			.OverTime = ConvertOverTime(source.OverTime, .OverTime)

			' Only the two print permissions are copied, and source is read without a Nothing
			' check throughout this method, so callers must supply it.
			.Permission.FaxPrint = source.Permission.FaxPrint
			.Permission.PcPrint = source.Permission.PcPrint


		End With

		Return dest

	End Function

	''' <summary>
	''' Convert WeeklyTimerSettingCollection Item Method
	''' </summary>
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

		Dim i As Integer = 0
		Dim DestList As New CWeeklyTimerSettingCollection

		' Items are appended in source index order, so position i in the result matches position i
		' in the source, and each gets its own new setting object.
		For i = 0 To sourceList.Count - 1
			Dim DataSave As New CWeeklyTimerSetting
			DataSave.IsEnable = sourceList(i).IsEnable
			DataSave.Week = sourceList(i).Week

			With DataSave
				' The on and off times are written member by member into the sub-objects the new
				' setting already exposes, rather than by sharing the source's objects.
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

			DestList.Add(DataSave)
		Next

		Return DestList

	End Function

	Public Shared Function ConvertLunchTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime

		If dest Is Nothing Then
			dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

	Public Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime

		If dest Is Nothing Then
			dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
		End If

		With dest
			.IsEnable = source.IsEnable
			' The overtime password is copied exactly as stored, with no transformation.
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable

		End With

		Return dest
	End Function


End Class
End Namespace
