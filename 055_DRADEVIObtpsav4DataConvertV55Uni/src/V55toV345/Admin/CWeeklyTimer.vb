' Converts a V55 weekly timer admin setting into the V345 object of the same shape. ConvertItem is
' the entry point: it copies the enable and permission flags itself and hands the per-day setting
' list, lunch time and overtime to the other three shared methods, each of which copies field by
' field. ConvertItem, ConvertLunchTime and ConvertOverTime take the destination ByRef, create it
' when it is Nothing and return that same object, so a caller can pass an existing object to
' update or pass Nothing and use the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace V55toV345.Admin
	Public Class CWeeklyTimer

		''' <summary>
		''' The source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission members
		''' must be non-null, since each is read without a check.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				' An empty source list gets a fresh empty V345 collection and a non-empty one is
				' rebuilt by ConvertList; either way the destination's previous list is replaced,
				' not merged.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If
				' The destination's current LunchTime is passed as the ByRef target, so an
				' existing sub-object is updated in place, a Nothing one is replaced by a new
				' object, and the returned object is assigned back to the property.
				.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

				' Permission is filled in place, not created, so the V345 timer must already hold
				' a Permission object.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' Items are appended in source order, so index i in the result matches index i in the
			' source.
			For i = 0 To sourceList.Count - 1
				Dim item As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

				With item
					.IsEnable = sourceList.Item(i).IsEnable
					.Week = sourceList.Item(i).Week

					' OnTime and OffTime are written into the sub-objects the new setting already
					' holds, so its constructor must create them.
					With .OnTime
						.Enable = sourceList.Item(i).OnTime.Enable
						.GmtDirection = sourceList.Item(i).OnTime.GmtDirection
						.Hour = sourceList.Item(i).OnTime.Hour
						.Minute = sourceList.Item(i).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList.Item(i).OffTime.Enable
						.GmtDirection = sourceList.Item(i).OffTime.GmtDirection
						.Hour = sourceList.Item(i).OffTime.Hour
						.Minute = sourceList.Item(i).OffTime.Minute
					End With
				End With

				destList.Add(item)
			Next i

			Return destList
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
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


		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				.IsEnable = source.IsEnable
				' The password is copied verbatim with no transformation.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

	End Class
End Namespace
