' Copies a weekly timer setting from the V74 data model into the V512s model, value for value.
' ConvertItem is the entry point: it fills the target timer, or creates it when none is given, and
' rebuilds the per-day setting list through ConvertList. It hands the lunch time and overtime
' parts to ConvertLunchTime and ConvertOverTime. Those two helpers work like ConvertItem: they
' take the target ByRef, create it when it is Nothing, write into it and return it, so the
' caller's variable and the return value name the same object. No value is checked or changed on
' the way.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace V74toV512s.Admin
   Public Class CWeeklyTimer

#Region " Public Functions "

#Region " Convert Item Collection "
		Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
			' Because dest is ByRef, a target created here is also seen in the caller's variable,
			' not only in the return value.
			If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer
			With dest
				.IsEnable = source.IsEnable
				'*****Weekly Timer Setting List********************************************************************
				If source.WeeklyTimerSettingList.Count = 0 Then
					' An empty source list yields a fresh empty collection; both branches replace
					' the list dest held before, so none of its old entries survive.
					.WeeklyTimerSettingList = New bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					' ConvertList builds a new collection with one converted entry per source
					' entry, in the same order; for example, seven entries in give seven entries
					' out.
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				'**************************************************************************************************
				'*****LunchTime*************************************************************************************
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				'**************************************************************************************************
				'*****Over Time*************************************************************************************
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				'**************************************************************************************************
				'*****Permission************************************************************************************
				With .Permission
					' Permission is not replaced; only its two print flags are written, so the
					' Permission object already on dest must exist and is reused.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
				'**************************************************************************************************
			End With
			Return dest
		End Function
#End Region
#End Region

#Region " Private Functions "

#Region " Convert Weekly Timer Setting List Collection "
		Public Overloads Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim destList As New bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			' For an empty source the loop body never runs and an empty collection is returned.
			For i = 0 To sourceList.Count - 1
				' Each source entry gets a new target object; its OnTime and OffTime are written
				' into the members this new object already holds, not assigned fresh ones.
				Dim _CWeeklyTimerSetting As New bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				_CWeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
				_CWeeklyTimerSetting.Week = sourceList(i).Week
				With _CWeeklyTimerSetting
					'******OnTime Setting*********************************************************************************
					With _CWeeklyTimerSetting.OnTime
						' Each time is copied as enable flag, GMT direction, hour and minute with
						' no range checks, so whatever hour or minute the source holds passes
						' through unchanged.
						.Enable = sourceList(i).OnTime.Enable
						.GmtDirection = sourceList(i).OnTime.GmtDirection
						.Hour = sourceList(i).OnTime.Hour
						.Minute = sourceList(i).OnTime.Minute
					End With
					'******************************************************************************************************
					'******OffTime Setting*********************************************************************************
					With _CWeeklyTimerSetting.OffTime
						.Enable = sourceList(i).OffTime.Enable
						.GmtDirection = sourceList(i).OffTime.GmtDirection
						.Hour = sourceList(i).OffTime.Hour
						.Minute = sourceList(i).OffTime.Minute
					End With
					'******************************************************************************************************
				End With
				' Adding in loop order keeps every entry at the same index it had in the source.
				destList.Add(_CWeeklyTimerSetting)
			Next
			Return destList
		End Function
#End Region

#Region " Convert LunchTime "
		Public Overloads Shared Function ConvertLunchTime(ByVal source As bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' ConvertItem passes dest.LunchTime in here, so an existing lunch time object is
			' filled in place and a missing one is created.
			If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime
			With dest
				.IsEnable = source.IsEnable
				'******OnTime Setting*********************************************************************************
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
				'******************************************************************************************************
				'******OffTime Setting*********************************************************************************
				With .OffTime
					.Enable = source.OffTime.Enable
					.GmtDirection = source.OffTime.GmtDirection
					.Hour = source.OffTime.Hour
					.Minute = source.OffTime.Minute
				End With
				'******************************************************************************************************
			End With
			Return dest
		End Function
#End Region

#Region " Convert Over Time "
		Public Overloads Shared Function ConvertOverTime(ByVal source As bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime
			With dest
				.IsEnable = source.IsEnable
				' The password is carried over exactly as the source holds it, with no
				' re-encoding.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With
			Return dest
		End Function
#End Region

#End Region

	End Class
End Namespace
