' Converts weekly timer admin settings from the DataObjectV55 model to the DataObjectV511s model
' by copying them field by field. ConvertItem fills the destination, creating it when it is
' Nothing. It builds the day list through ConvertList and hands its own LunchTime and OverTime
' sub-objects to ConvertLunchTime and ConvertOverTime, which reuse them when present. Each ByRef
' dest that is Nothing is replaced by a new instance, so the caller's variable and the return
' value refer to the same object. No source object or sub-object is null-checked, so all of them
' must be set.
Imports kmds = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V55tov511s.Admin
	Public Class CWeeklyTimer

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
		 ByRef dest As kmds.Device.AdminSetting.Permanent.CWeeklyTimer _
		 ) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer

			If dest Is Nothing = True Then
				dest = New kmds.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				' An empty source list gets a fresh empty collection, the same result ConvertList
				' would give. In both branches the destination's previous list is replaced, never
				' merged.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If

				' Passing the destination's own LunchTime ByRef lets ConvertLunchTime overwrite it
				' in place, or create one when it is Nothing. The result is assigned back to the
				' same property.
				.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

				.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

				' Permission is neither created nor null-checked here, so it must already be
				' non-null on the destination.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' 1Day Timer情報を変換するメソッドです。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList( _
		 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
		 ) As kmds.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim destination As kmds.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
			Dim weekductionSetting As kmds.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
			Dim i As Int32 = 0

			destination = New kmds.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' Builds one new setting per source entry, in source order. Week, hour and minute
			' values are copied as they are, without any range checks.
			For i = 0 To sourceList.Count - 1
				weekductionSetting = New kmds.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With weekductionSetting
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
				destination.Add(weekductionSetting)
			Next
			Return destination
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As kmds.Device.AdminSetting.Permanent.Parameter.CLunchTime) As kmds.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing = True Then
				dest = New kmds.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
		''' Password and both enable flags are copied verbatim. No other overtime field is set, so
		''' any other values already on a reused destination stay as they were.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As kmds.Device.AdminSetting.Permanent.Parameter.COverTime) As kmds.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing = True Then
				dest = New kmds.Device.AdminSetting.Permanent.Parameter.COverTime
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
