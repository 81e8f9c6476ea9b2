' Copies a device's weekly timer administration setting from the V72 data objects into the V401
' equivalents. ConvertItem fills the top-level timer. It builds a new per-day setting list through
' ConvertList and updates the lunch-time and overtime parts through ConvertLunchTime and
' ConvertOverTime. Each method with a ByRef destination creates that destination when it is
' Nothing, so a caller can pass an existing V401 object to update in place, or Nothing to get a
' new one.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter

Namespace V72toV401.Admin
Public Class CWeeklyTimer

#Region "<< ConvertItem >>"
	''' <summary>
	''' CWeeklyTimer
	''' </summary>
	Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
																		 ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
			' Because dest is ByRef, a Nothing passed in is replaced by the new object in the
			' caller's variable as well as being returned.
			If dest Is Nothing Then
				dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable
				' The timer list is always replaced, never merged: an empty source yields a new
				' empty V401 collection, otherwise ConvertList builds one entry per source entry.
				' source.WeeklyTimerSettingList must not be Nothing, since Count is read before
				' either branch.
				If source.WeeklyTimerSettingList.Count = 0 Then
				dest.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
				Else
				.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The LunchTime and OverTime objects dest already holds are passed as
				' destinations, so their values are overwritten in place. A Nothing there is
				' replaced by a new object, through both the ByRef write-back and the returned
				' value.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
			With .Permission
				.FaxPrint = source.Permission.FaxPrint
				.PcPrint = source.Permission.PcPrint
			End With
		End With

			Return dest

	End Function
#End Region

#Region "CWeeklyTimerSettingCollection"

	''' <summary>
	''' Builds a new V401 collection with one new setting per source entry, in the same order. Each
	''' copies the day, the enable flag, and the hour, minute, GMT direction and enable flag of both
	''' the on and off times. A zero-count source gives an empty collection.
	''' </summary>
	Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
		Dim loop_cnt As Integer = 0
		Dim destList As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

		For loop_cnt = 0 To sourceList.Count - 1
			Dim _dest As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			With _dest
				.IsEnable = sourceList(loop_cnt).IsEnable
				.Week = sourceList(loop_cnt).Week
				With .OnTime
					.Enable = sourceList(loop_cnt).OnTime.Enable
					.GmtDirection = sourceList(loop_cnt).OnTime.GmtDirection
					.Hour = sourceList(loop_cnt).OnTime.Hour
					.Minute = sourceList(loop_cnt).OnTime.Minute
				End With
				With .OffTime
					.Enable = sourceList(loop_cnt).OffTime.Enable
					.GmtDirection = sourceList(loop_cnt).OffTime.GmtDirection
					.Hour = sourceList(loop_cnt).OffTime.Hour
					.Minute = sourceList(loop_cnt).OffTime.Minute
				End With
			End With
			destList.Add(_dest)
		Next loop_cnt

		Return destList
	End Function
#End Region

#Region "CLunchTime"
	Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
																 ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
		If dest Is Nothing Then
			dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
#End Region

#Region "COverTime"


	Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
																ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
		If dest Is Nothing Then
			dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
		End If
		With dest
			.IsEnable = source.IsEnable
			.Password = source.Password
			.IsPasswordEnable = source.IsPasswordEnable
		End With

		Return dest
	End Function
#End Region

End Class
End Namespace
