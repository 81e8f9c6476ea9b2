' Converts weekly timer administration settings from the V422 object model to the V611 model by
' copying values field by field. ConvertItem fills the destination's enable flag and permissions
' directly. It hands the timer list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The three methods that take dest ByRef create it when it
' is Nothing, so the caller's variable ends up pointing at the new object, which is also returned.
' Source objects and their nested parts are read without Nothing checks, so they must all be
' present.
Imports System.Collections.Generic

Namespace V422toV611.Admin

	Public Class CWeeklyTimer

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

			' Because dest is ByRef, a new object created here replaces the caller's Nothing as
			' well as being returned.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer()
			End If

			With dest
				.IsEnable = source.IsEnable

				' Both branches give a brand-new collection, since ConvertList also returns an
				' empty one for a count of zero. Any entries already in the destination list are
				' therefore discarded rather than merged.
				If (source.WeeklyTimerSettingList.Count = 0) Then
					.WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' The destination's existing LunchTime is passed in so it is filled in place. If
				' it is Nothing, a new one is created and assigned back through both the ByRef
				' argument and the return value. OverTime on the next line works the same way.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				'Print‘€ìŒ ‚Í42‚Ü‚Å‚Å‚Í‚È‚¢
				'454
				With .Permission
					' Only FaxPrint and PcPrint are copied. Every other member of the
					' destination's Permission keeps the value it already had, and Permission
					' itself must already exist.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With

			Return dest

		End Function

		''' <summary>
		''' Builds a new V611 collection with one new entry per source entry, in the same order.
		''' OnTime and OffTime of each new entry are filled in place, so they must already exist
		''' after construction.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim list As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

			Dim addItem As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			' With an empty source the range is 0 To -1, so the loop body never runs and the
			' collection comes back empty.
			For i = 0 To sourceList.Count - 1
				addItem = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

				With addItem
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

				list.Add(addItem)
			Next

			Return list
		End Function

		''' <summary>
		''' Copies the enable flag and the on/off times (enable, GMT direction, hour, minute) into
		''' dest, creating dest first when it is Nothing. The nested OnTime and OffTime objects on
		''' both sides must already exist.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then
				dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
		''' Uses the same create-if-Nothing pattern. The password is copied unchanged along with its
		''' enable flag.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime()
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
