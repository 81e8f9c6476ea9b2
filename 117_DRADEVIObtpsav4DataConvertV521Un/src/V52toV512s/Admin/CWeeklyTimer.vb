Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Namespace V52toV512s.Admin
	''' <summary>
	''' Copies weekly power timer settings field by field into new objects or into objects the
	''' caller supplies.
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' gets instance of V52 WeeklyTimer item.
		''' </summary>
		''' <param name="source">[in] v512 item.</param>
		''' <param name="dest">[inout] V52 WeeklyTimer item.</param>
		''' <returns>instance of V52 WeeklyTimer item.</returns>
		''' <remarks>all data are shallow copied.</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, _
			ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

			' dest is ByRef, so a newly created object is also written back to the caller's
			' variable. An existing dest is updated in place, and fields not set here keep their
			' values.
			If dest Is Nothing Then
				dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				' Count is read directly, so the source list must not be Nothing. An empty list
				' gives a new empty collection, just as ConvertList would.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If
				' .LunchTime is passed ByRef, so it is either filled in place or created when
				' Nothing. The assignment then stores that same object.
				.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
				' Permission is written without being created here, so dest.Permission must
				' already exist.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' gets instance of V52 WeeklyTimerSetting item.
		''' </summary>
		''' <param name="sourceList">[in] v512 item.</param>
		''' <returns>instance of V52 WeeklyTimerSetting item.</returns>
		''' <remarks>all data are shallow copied.</remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
		 ) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim List As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim objItem As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
			' Every source entry gets a new setting object, in source order. OnTime and OffTime
			' are written without being created here, so a new CWeeklyTimerSetting must already
			' hold both.
			For i = 0 To sourceList.Count - 1
				objItem = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With objItem
					.IsEnable = sourceList.Item(i).IsEnable
					.Week = sourceList.Item(i).Week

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

				List.Add(objItem)
			Next

			Return List
		End Function

			''' <summary>
			''' gets instance of V52 LunchTime item.
			''' </summary>
			''' <param name="source">[in] v512 item.</param>
			''' <param name="dest">[inout] V52 LunchTime item.</param>
			''' <returns>instance of V52 LunchTime item.</returns>
			''' <remarks>all data are shallow copied.</remarks>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
			ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If dest Is Nothing Then
				dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			With dest
				.IsEnable = source.IsEnable

				' OnTime and OffTime are not created here, so dest must already hold both.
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
				''' gets instance of V52 OverTime item.
				''' </summary>
				''' <param name="source">[in] v512 item.</param>
				''' <param name="dest">[inout] V52 OverTime item.</param>
				''' <returns>instance of V52 OverTime item.</returns>
				''' <remarks>all data are shallow copied.</remarks>
				Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, _
					ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

					' Same rule as ConvertItem: dest is created only when Nothing, otherwise it is
					' updated in place. The password is copied as is.
					If dest Is Nothing Then
						dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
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
