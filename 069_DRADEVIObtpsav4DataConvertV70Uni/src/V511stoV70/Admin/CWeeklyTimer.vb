' Converts a V511s weekly-timer admin setting into its V70 form by copying fields one to one.
' ConvertItem is the entry point: it fills or creates the destination and rebuilds the day list
' through ConvertList. It hands the lunch-time and over-time parts to ConvertLunchTime and
' ConvertOverTime, which treat their ByRef dest the same way. No value is translated: each field
' is assigned as read, so every V70 property must accept the type of its V511s source.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common
' 2011/10/09 utilities 6.3 対応 Start
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Enums
' 2011/10/09 utilities 6.3 対応 End

Namespace V511stoV70.Admin
	Public Class CWeeklyTimer

		''' <summary>
		''' Fills dest in place, or a new instance when dest is Nothing, and also returns it.
		''' Because dest is ByRef, a caller that passes a Nothing variable gets the new object back
		''' in that variable. source and each sub-object read from it must be non-null, and dest's
		''' Permission must already exist, since only its fields are set.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then
				dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest

				' ・IsEnable 設定
				.IsEnable = source.IsEnable

				' ・リストデータ
				If source.WeeklyTimerSettingList.Count = 0 Then
					' Both branches replace the list outright, so any entries dest held before are
					' dropped, never merged. An empty source yields an empty list that is not
					' Nothing.
					.WeeklyTimerSettingList = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If

				' ・Lanchtime
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				' ・OverTime
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				' Permission
				' 2011/10/09 utilities 6.3 対応 Start
				With .Permission
					' Only these two permission flags are carried over; any other members of
					' dest.Permission keep their existing values.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
				' 2011/10/09 utilities 6.3 対応 End

			End With

			Return dest
		End Function

		' 2011/10/09 utilities 6.3 対応 Start
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' Builds a new V70 collection with one new setting per source entry, in the same
			' order. For example, a source list of 7 entries gives 7 entries at indexes 0 to 6. A
			' source Count of 0 runs the loop zero times and returns an empty collection.
			Dim iLoop As Integer = 0
			Dim destlist As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			For iLoop = 0 To sourceList.Count - 1
				Dim inst As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

				inst.IsEnable = sourceList(iLoop).IsEnable
				inst.Week = sourceList(iLoop).Week
				' OnTime and OffTime must already exist on a newly constructed setting, since only
				' their fields are assigned here. GmtDirection, Hour and Minute are copied without
				' range checks.
				With inst.OnTime
					.Enable = sourceList(iLoop).OnTime.Enable
					.GmtDirection = sourceList(iLoop).OnTime.GmtDirection
					.Hour = sourceList(iLoop).OnTime.Hour
					.Minute = sourceList(iLoop).OnTime.Minute
				End With
				With inst.OffTime
					.Enable = sourceList(iLoop).OffTime.Enable
					.GmtDirection = sourceList(iLoop).OffTime.GmtDirection
					.Hour = sourceList(iLoop).OffTime.Hour
					.Minute = sourceList(iLoop).OffTime.Minute
				End With

				destlist.Add(inst)
			Next

			Return destlist
		End Function
		' 2011/10/09 utilities 6.3 対応 End

		''' <summary>
		''' ランチタイム
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Same fill-or-create contract as ConvertItem. source.OnTime and source.OffTime must
			' be non-null, and dest's OnTime and OffTime must already exist.
			If dest Is Nothing Then
				dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			With dest
				' ・IsEnable 設定
				.IsEnable = source.IsEnable
				' ・"On" 設定
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
				' ・"Off" 設定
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
		''' インターバルタイム
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
			' Same fill-or-create contract. The password is copied exactly as the source holds it.
			If dest Is Nothing Then
				dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				' IsEnable 設定
				.IsEnable = source.IsEnable
				' Password設定
				.Password = source.Password
				' isPasswordEnable
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

	End Class

End Namespace
