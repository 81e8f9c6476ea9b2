' Converts weekly timer settings from V322 to V53. ConvertItem copies the top-level flag and the
' print permissions itself. It delegates the per-day settings to ConvertList, and the lunch and
' overtime blocks to ConvertLunchTime and ConvertOverTime. Those two fill an existing V53 object,
' or create one when given Nothing.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V322toV53.Common

Namespace V322toV53.Admin
	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable
				' The destination list is always replaced, never merged: an empty source gives a
				' fresh empty collection, otherwise ConvertList's new collection is used. Either
				' way, any entries dest held before are dropped.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current LunchTime and OverTime objects are passed in, so they are reused and
				' filled when present and created when Nothing. Assigning the result keeps each
				' property pointing at the filled object.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Returns a new collection with one new V53 setting per source entry, in the same order.
		''' Week, the on and off times, and their GmtDirection are copied unchanged, with no time
		''' arithmetic; an empty source gives an empty collection.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim intIndex As Integer = 0
			Dim listDest As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim weeklyTimerSetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			For intIndex = 0 To source.Count - 1
				weeklyTimerSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
				With weeklyTimerSetting
					.IsEnable = source(intIndex).IsEnable
					.Week = source(intIndex).Week
					With .OnTime
						.Enable = source(intIndex).OnTime.Enable
						.GmtDirection = source(intIndex).OnTime.GmtDirection
						.Hour = source(intIndex).OnTime.Hour
						.Minute = source(intIndex).OnTime.Minute
					End With

					With .OffTime
						.Enable = source(intIndex).OffTime.Enable
						.GmtDirection = source(intIndex).OffTime.GmtDirection
						.Hour = source(intIndex).OffTime.Hour
						.Minute = source(intIndex).OffTime.Minute
					End With
				End With

				listDest.Add(weeklyTimerSetting)
			Next

			Return listDest
		End Function

		''' <summary>
		''' Copies the lunch-break enable flag and both its on and off times field by field.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' 引数のチェック
			' Check argument
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
		''' Copies the overtime enable flag, the password and whether the password is in force.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
			' 引数のチェック
			' Check argument
			If dest Is Nothing Then
				dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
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
