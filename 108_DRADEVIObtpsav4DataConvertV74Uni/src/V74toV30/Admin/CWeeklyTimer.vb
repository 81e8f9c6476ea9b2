' Copies weekly power timer settings from the V74 model to the V30 model field by field.
' ConvertItem copies the enable flag and replaces the schedule list. It fills lunch time and
' overtime through helper methods and copies the print permission flags. ConvertList,
' ConvertLunchTime and ConvertOverTime can also be called alone.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V74toV30.Admin
	Public Class CWeeklyTimer

		''' <summary>
		'''	 Convert CWeeklyTimer item
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			' Creates the destination when it is Nothing; being ByRef, the caller's variable
			' receives the new object.
			If dest Is Nothing Then
				dest = New DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable
				' Both branches give the destination a fresh collection, so any entries it held
				' before are dropped; an empty source yields an empty list.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The destination's current LunchTime is passed ByRef, so the helper fills it in
				' place or creates it when Nothing, and the result is assigned back.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is written into in place, so dest.Permission must already exist.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim intCount As Integer = 0
			Dim destList As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' One new V30 setting per source entry, in the same order: three source days give
			' three destination entries.
			For intCount = 0 To sourceList.Count - 1
				Dim data As New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				data.IsEnable = sourceList(intCount).IsEnable
				data.Week = sourceList(intCount).Week
				With data
					' Writes into the OnTime and OffTime objects of the newly constructed setting,
					' so those must exist right after construction.
					With .OnTime
						.Enable = sourceList(intCount).OnTime.Enable
						.GmtDirection = sourceList(intCount).OnTime.GmtDirection
						.Hour = sourceList(intCount).OnTime.Hour
						.Minute = sourceList(intCount).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList(intCount).OffTime.Enable
						.GmtDirection = sourceList(intCount).OffTime.GmtDirection
						.Hour = sourceList(intCount).OffTime.Hour
						.Minute = sourceList(intCount).OffTime.Minute
					End With
				End With
				destList.Add(data)
			Next
			Return destList
		End Function

		''' <summary>
		''' Copies the enable flag plus the Enable, GmtDirection, Hour and Minute fields of both the
		''' on and off times, creating dest if it is Nothing.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then
				dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
		''' Copies the overtime flag, password and password-enable flag unchanged, creating dest if
		''' it is Nothing.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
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
