' Converts a V345 weekly-timer admin setting into its V613 form. ConvertItem copies the top-level
' flag and builds a fresh settings collection through ConvertList. It then hands the lunch-time
' and over-time parts to ConvertLunchTime and ConvertOverTime, which take dest ByRef, create it
' when Nothing, fill it from source and return that same object.
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613

Namespace V345toV613.Admin
	Public Class CWeeklyTimer

		''' <summary>
		''' Every source member read here must be non-null (the settings list, LunchTime, OverTime,
		''' Permission); none is checked, so a missing one throws NullReferenceException.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As V345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V613.Device.AdminSetting.Permanent.CWeeklyTimer) As V613.Device.AdminSetting.Permanent.CWeeklyTimer

			If dest Is Nothing Then
				dest = New V613.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				.IsEnable = source.IsEnable
				' Both branches give dest a new collection, so entries a reused dest held before
				' are discarded rather than merged; an empty source list yields an empty list.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				'LunchTime
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				'OverTime
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				'Permission
				Dim _WeeklyTimerPermission As V613.Device.AdminSetting.Permanent.Parameter.CPermission = .Permission
				' Only FaxPrint and PcPrint are carried over, and the other Permission fields on
				' dest keep the values they had. The writes go through the object dest.Permission
				' already holds, so it must exist.
				_WeeklyTimerPermission.FaxPrint = source.Permission.FaxPrint
				_WeeklyTimerPermission.PcPrint = source.Permission.PcPrint

			End With

			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As V345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


			Dim i As Integer = 0
			Dim weeklyTimerCollection As V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' Each source entry becomes a newly constructed V613 setting, so the result shares no
			' setting objects with the source list.
			For i = 0 To sourceList.Count - 1
				Dim _weeklyTimerSetting As V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New V613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				_weeklyTimerSetting.IsEnable = sourceList(i).IsEnable
				_weeklyTimerSetting.Week = sourceList(i).Week
				'OnTime
				With _weeklyTimerSetting.OnTime
					' The OnTime and OffTime objects of the new setting are written in place, so
					' they must exist once the setting is constructed.
					.Enable = sourceList(i).OnTime.Enable
					.GmtDirection = sourceList(i).OnTime.GmtDirection
					.Hour = sourceList(i).OnTime.Hour
					.Minute = sourceList(i).OnTime.Minute
				End With
				'OffTime
				With _weeklyTimerSetting.OffTime
					.Enable = sourceList(i).OffTime.Enable
					.GmtDirection = sourceList(i).OffTime.GmtDirection
					.Hour = sourceList(i).OffTime.Hour
					.Minute = sourceList(i).OffTime.Minute
				End With

				weeklyTimerCollection.Add(_weeklyTimerSetting)
			Next

			Return weeklyTimerCollection
		End Function

		Public Shared Function ConvertLunchTime(ByVal source As V345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V613.Device.AdminSetting.Permanent.Parameter.CLunchTime

			' An existing lunch-time object passed by the caller is updated and returned as is;
			' only a Nothing dest causes a new object, which is also written back through the
			' ByRef parameter.
			If dest Is Nothing Then
				dest = New V613.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If
			With dest
				.IsEnable = source.IsEnable
				'OnTime
				With .OnTime
					.Enable = source.OnTime.Enable
					.GmtDirection = source.OnTime.GmtDirection
					.Hour = source.OnTime.Hour
					.Minute = source.OnTime.Minute
				End With
				'OffTime
				With .OffTime
					.Enable = source.OffTime.Enable
					.GmtDirection = source.OffTime.GmtDirection
					.Hour = source.OffTime.Hour
					.Minute = source.OffTime.Minute
				End With
			End With

			Return dest
		End Function
		Public Shared Function ConvertOverTime(ByVal source As V345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V613.Device.AdminSetting.Permanent.Parameter.COverTime) As V613.Device.AdminSetting.Permanent.Parameter.COverTime

			If dest Is Nothing Then
				dest = New V613.Device.AdminSetting.Permanent.Parameter.COverTime
			End If
			With dest
				.IsEnable = source.IsEnable
				' The password is copied verbatim alongside its enable flag.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With
			Return dest
		End Function

	End Class
End Namespace
