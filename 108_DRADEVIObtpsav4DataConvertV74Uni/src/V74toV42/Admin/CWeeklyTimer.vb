' Converts a V74 weekly timer admin setting into the V42 object model, field by field. ConvertItem
' is the entry point: it fills or creates the V42 object and builds the schedule list through
' ConvertList. It also passes its own existing LunchTime and OverTime children to ConvertLunchTime
' and ConvertOverTime as their targets. A ByRef dest that arrives as Nothing is replaced by a new
' instance, which both the return value and the caller's variable then hold.
Namespace V74toV42.Admin

	Public Class CWeeklyTimer

		Public Shared Function ConvertItem( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
			, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer _
		) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

			' The source must be non-Nothing. The dest may be Nothing, in which case a fresh V42
			' object is created.
			If (IsNothing(dest)) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable
				' Both branches assign a new collection, so whatever dest's list held before is
				' discarded rather than merged.
				If (source.WeeklyTimerSettingList.Count = 0) Then
					.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The existing child objects of dest are passed in as the targets, so they are
				' kept when present and created only when they are Nothing.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is written into, not replaced, so dest.Permission must already be
				' non-Nothing.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		Public Shared Function ConvertList( _
			ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
		) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim outList As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

			' One V42 item is created per index, in source order; a zero count skips the loop and
			' returns an empty collection.
			For i = 0 To sourceList.Count - 1

				Dim item As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

				With item
					.IsEnable = sourceList(i).IsEnable
					.Week = sourceList(i).Week

					' OnTime and OffTime of the new item are written into, so they must exist
					' after construction; hour, minute, direction and enable flag are copied
					' unchanged, with no time zone adjustment.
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

				outList.Add(item)

			Next

			Return outList
		End Function

		Public Shared Function ConvertLunchTime( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
			, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime _
		) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If (IsNothing(dest)) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			With dest
				.IsEnable = source.IsEnable

				' Dest's existing OnTime and OffTime are filled in place, so both must be
				' non-Nothing.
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

		Public Shared Function ConvertOverTime( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime _
			, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime _
		) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

			If (IsNothing(dest)) Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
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
