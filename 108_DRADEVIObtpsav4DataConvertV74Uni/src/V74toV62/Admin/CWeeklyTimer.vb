' Copies a V74 weekly power timer setting into the V62 object model. ConvertItem is the entry
' point: it hands the per-day timer list, the lunch-time window and the overtime settings to the
' three helpers, then copies the print permissions itself. Each helper either fills the V62 object
' it is given or creates one when that object is Nothing, so a caller can convert into an existing
' object or start from nothing. Every value is copied as is and none is reinterpreted.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter


Namespace V74toV62.Admin
	Public Class CWeeklyTimer
		'----------------------------------------------------------------------
		'	機能：Convert to CWeeklyTimer
		'	
		'	引数：CWeeklyTimer source
		'	戻値：dest　CWeeklyTimer
		'----------------------------------------------------------------------
		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
			' dest is ByRef, so a new instance created here is also written back into the caller's
			' variable, and that same object is returned.
			If (dest Is Nothing) Then
				dest = New DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				' Both branches leave a newly built collection. For an empty source, ConvertList
				' would give the same empty result, because its loop from 0 to -1 runs zero times.
				If (source.WeeklyTimerSettingList.Count() = 0) Then
					.WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' Passing dest's property ByRef makes VB copy the value in and write it back after
				' the call, so a LunchTime or OverTime created inside the helper ends up stored on
				' dest.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				' dest.Permission is assigned into rather than replaced, so it must already exist,
				' and source.Permission must not be Nothing.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With

			Return dest
		End Function
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
			Dim i As Int32 = 0

			Dim returnList As CWeeklyTimerSettingCollection

			returnList = New CWeeklyTimerSettingCollection()
			' A new V62 item is built for each source entry in index order, so the result has
			' exactly sourceList.Count entries and shares no item objects with the source.
			For i = 0 To sourceList.Count - 1 Step 1

				Dim returnItem As CWeeklyTimerSetting = New CWeeklyTimerSetting()


				returnItem.IsEnable = sourceList.Item(i).IsEnable
				returnItem.Week = sourceList.Item(i).Week

				With returnItem
					With .OnTime
						.Enable = sourceList.Item(i).OnTime.Enable
						.GmtDirection = sourceList.Item(i).OnTime.GmtDirection
						.Hour = sourceList.Item(i).OnTime.Hour
						.Minute = sourceList.Item(i).OnTime.Minute
					End With
				End With

				With returnItem
					With .OffTime
						.Enable = sourceList.Item(i).OffTime.Enable
						.GmtDirection = sourceList.Item(i).OffTime.GmtDirection
						.Hour = sourceList.Item(i).OffTime.Hour
						.Minute = sourceList.Item(i).OffTime.Minute
					End With
				End With


				returnList.Add(returnItem)
			Next

			Return returnList
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
			If (dest Is Nothing) Then
				dest = New CLunchTime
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

		Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
			If (dest Is Nothing) Then
				dest = New COverTime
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
