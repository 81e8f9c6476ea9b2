' Converts v3.2 weekly timer settings into a v5.5 weekly timer object. It covers the per-day
' on/off list, lunch time, overtime and print permissions. ConvertItem drives the work and calls
' ConvertList, ConvertLunchTime and ConvertOverTime for the nested parts.
Imports System.Collections.Generic
Imports System.Linq

Namespace V32toV55.Admin
	Public Class CWeeklyTimer

		''' <summary>
		''' Fills dest, or a new object when dest is Nothing, and returns it. The setting list is
		''' replaced outright rather than appended to, so converting twice does not duplicate
		''' entries.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent. _
		CWeeklyTimer, ByRef dest As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent. _
		CWeeklyTimer) As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent. _
		CWeeklyTimer
			If dest Is Nothing Then
				dest = New  _
				DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting. _
				Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable
				' An empty source still gets its own new empty collection, so the list is never
				' carried over from an earlier dest.
				If 0 = source.WeeklyTimerSettingList.Count Then
					.WeeklyTimerSettingList = New  _
					DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting. _
					Permanent.Parameter.CWeeklyTimerSettingCollection()
				Else
					.WeeklyTimerSettingList = ConvertList(source. _
					WeeklyTimerSettingList)
				End If
				' The existing LunchTime object is filled in place when present; the return value
				' is assigned back so a newly created object also ends up on dest.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is not created here, so it must already exist on dest.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Builds a new collection holding one new setting per source item, in index order. Hour,
		''' minute and GMT direction are copied verbatim, with no range checking or time-zone
		''' adjustment.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent. _
		Parameter.CWeeklyTimerSettingCollection) As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent. _
		Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim list As New DRADEVIO.bt.psa.v4.DataObjectV55.Device. _
			AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
			Dim setting As DRADEVIO.bt.psa.v4.DataObjectV55.Device. _
			AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			For i = 0 To source.Count - 1
				setting = New DRADEVIO.bt.psa.v4.DataObjectV55.Device. _
				AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With setting
					.IsEnable = source.Item(i).IsEnable
					.Week = source.Item(i).Week
					With .OnTime
						.Enable = source.Item(i).OnTime.Enable
						.GmtDirection = source.Item(i).OnTime.GmtDirection
						.Hour = source.Item(i).OnTime.Hour
						.Minute = source.Item(i).OnTime.Minute
					End With
					With .OffTime
						.Enable = source.Item(i).OffTime.Enable
						.GmtDirection = source.Item(i).OffTime.GmtDirection
						.Hour = source.Item(i).OffTime.Hour
						.Minute = source.Item(i).OffTime.Minute
					End With
				End With
				list.Add(setting)
			Next
			Return list
		End Function

		''' <summary>
		''' Copies the enable flag and both on and off times into dest, creating it first when dest
		''' is Nothing.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent. _
		Parameter.CLunchTime, ByRef dest As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent. _
		Parameter.CLunchTime) As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent. _
		Parameter.CLunchTime
			If dest Is Nothing Then
				dest = New  _
				DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting. _
				Permanent.Parameter.CLunchTime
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
		''' Copies the enable flag, password and password-enable flag into dest, creating it first
		''' when dest is Nothing.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As  _
		DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent. _
		Parameter.COverTime, ByRef dest As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent. _
		Parameter.COverTime) As  _
		DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent. _
		Parameter.COverTime
			If dest Is Nothing Then
				dest = New  _
				DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting. _
				Permanent.Parameter.COverTime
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
