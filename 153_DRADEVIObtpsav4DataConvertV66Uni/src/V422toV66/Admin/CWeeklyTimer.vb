' Copies a V422 weekly timer admin setting into the V66 object model field by field. ConvertItem
' drives the conversion. It sets the destination's enable and permission flags itself and hands
' the per-day schedule, lunch time and overtime to ConvertList, ConvertLunchTime and
' ConvertOverTime. Each method that takes a ByRef dest creates the V66 object only when dest is
' Nothing. A caller can therefore update an existing object, or get a new one back through both
' the argument and the return value.
Namespace V422toV66.Admin

	Public Class CWeeklyTimer

		Public Overloads Shared Function ConvertItem(ByVal source As V4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer,
                                                     ByRef dest As V4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

			If (dest Is Nothing) Then
				dest = New V4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable
				' An empty source list yields a fresh empty V66 collection. In both branches any
				' list already on dest is replaced, never merged.
				If (source.WeeklyTimerSettingList.Count = 0) Then
					.WeeklyTimerSettingList = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' Passing dest's own LunchTime lets an existing object be filled in place.
				' ConvertLunchTime creates one only when it is Nothing, and the returned reference
				' is stored back on dest.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission is not created here, so dest.Permission must already be non-null
				' after construction.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return (dest)

		End Function

		Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim iCount As Integer = 0

			Dim newList As New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim newWeekly As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			' Builds one new V66 setting per source entry in the same order, so index i in the
			' result matches index i in the source. A zero count returns an empty collection.
			For iCount = 0 To sourceList.Count - 1
				newWeekly = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With newWeekly
					.IsEnable = sourceList.Item(iCount).IsEnable
					.Week = sourceList.Item(iCount).Week
					' OnTime and OffTime are written into sub-objects of the newly constructed
					' setting, so its constructor must supply them.
					With .OnTime
						.Enable = sourceList.Item(iCount).OnTime.Enable
						.GmtDirection = sourceList.Item(iCount).OnTime.GmtDirection
						.Hour = sourceList.Item(iCount).OnTime.Hour
						.Minute = sourceList.Item(iCount).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList.Item(iCount).OffTime.Enable
						.GmtDirection = sourceList.Item(iCount).OffTime.GmtDirection
						.Hour = sourceList.Item(iCount).OffTime.Hour
						.Minute = sourceList.Item(iCount).OffTime.Minute
					End With
				End With

				newList.Add(newWeekly)
			Next

			Return newList

		End Function

		Public Shared Function ConvertLunchTime(ByVal source As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If (dest Is Nothing) Then
				dest = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

			Return (dest)

		End Function

		Public Shared Function ConvertOverTime(ByVal source As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                ByRef dest As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

			If (dest Is Nothing) Then
				dest = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				.IsEnable = source.IsEnable
				' The password is copied verbatim together with its enable flag, with no
				' transformation in this conversion.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return (dest)

		End Function

	End Class

End Namespace
