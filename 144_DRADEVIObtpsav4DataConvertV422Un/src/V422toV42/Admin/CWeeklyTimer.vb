' Converts a V422 weekly-timer admin setting into its V42 form field by field. ConvertItem sets
' the enable flag and print permissions itself and passes the per-day schedule list, lunch time
' and overtime to ConvertList, ConvertLunchTime and ConvertOverTime through the DataConvert alias.
' The item converters take the destination ByRef, create it when it is Nothing, fill it in place
' and return it.
Imports DataObjectV422D = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataObjectV42D = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V422toV42

Namespace V422toV42.Admin
	Public Class CWeeklyTimer

		''' <summary>
		''' Precondition: source, its WeeklyTimerSettingList and its Permission must not be Nothing,
		''' and the V42 object must expose a non-Nothing Permission, because all of them are
		''' dereferenced without checks.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV422D.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42D.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42D.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then
				dest = New DataObjectV42D.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable
				' The schedule list is always replaced, never merged, so entries already in dest
				' are dropped; an empty source gives a fresh empty collection.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV42D.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = DataConvert.Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current LunchTime goes in as the destination, so an existing object is
				' refilled and a Nothing one is created; the result is assigned back.
				.LunchTime = DataConvert.Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = DataConvert.Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With
			Return dest
		End Function

		''' <summary>
		''' Builds a new collection with one new entry per source entry, in the same order. A
		''' three-item source yields entries at indexes 0, 1 and 2; an empty source skips the loop
		''' because its upper bound is -1.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV422D.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42D.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim iIndex As Integer = 0
			Dim desList As New DataObjectV42D.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			For iIndex = 0 To sourceList.Count - 1
				Dim desInfo As New DataObjectV42D.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With desInfo
					.IsEnable = sourceList(iIndex).IsEnable
					.Week = sourceList(iIndex).Week
					With .OnTime
						.Enable = sourceList(iIndex).OnTime.Enable
						.GmtDirection = sourceList(iIndex).OnTime.GmtDirection
						.Hour = sourceList(iIndex).OnTime.Hour
						.Minute = sourceList(iIndex).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList(iIndex).OffTime.Enable
						.GmtDirection = sourceList(iIndex).OffTime.GmtDirection
						.Hour = sourceList(iIndex).OffTime.Hour
						.Minute = sourceList(iIndex).OffTime.Minute
					End With
				End With
				desList.Add(desInfo)
			Next iIndex
			Return desList
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422D.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42D.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42D.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then
				dest = New DataObjectV42D.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
		''' Password is assigned as it stands, with no conversion.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV422D.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42D.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42D.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New DataObjectV42D.Device.AdminSetting.Permanent.Parameter.COverTime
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
