Namespace V72toV50.Admin
	''' <summary>
	''' Copies the weekly power timer, lunch time, overtime and print permission settings from v7.2
	''' to v5.0.
	''' </summary>
	Public Class CWeeklyTimer

		''' <summary>
		''' Convert v7.2 to v5.0
		''' </summary>
		''' <param name="source">
		''' IN: v7.2 data
		''' </param>
		''' <param name="dest">
		''' IN/OUT: v5.0 data or empty
		''' </param>
		''' <remarks>if dest is Nothing, create new dest object</remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
			' Because dest is ByRef, the caller's variable receives the new object. An existing
			' dest is updated in place.
			If dest Is Nothing Then
				dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer()
			End If

			With dest
				.IsEnable = source.IsEnable
				' Both branches give a new collection, so the old list in dest is always replaced.
				' WeeklyTimerSettingList in the source must not be Nothing.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				' The current sub-objects of dest are passed in so they are filled in place. A new
				' object is created only when one is Nothing.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				' Permission in dest must already exist, and only FaxPrint and PcPrint are carried
				' over.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Convert v7.2 to v5.0
		''' </summary>
		''' <param name="sourceList">
		''' IN: v7.2 data
		''' </param>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim _index As Integer = 0
			Dim _WeeklyTimerSettingList As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

			' Each entry becomes a new v5.0 object in the same order. Week, hour, minute and GMT
			' direction are copied without range checks.
			For _index = 0 To sourceList.Count - 1
				Dim _WeeklyTimerSetting As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
				With _WeeklyTimerSetting
					.IsEnable = sourceList(_index).IsEnable
					.Week = sourceList(_index).Week
					With .OnTime
						.Enable = sourceList(_index).OnTime.Enable
						.GmtDirection = sourceList(_index).OnTime.GmtDirection
						.Hour = sourceList(_index).OnTime.Hour
						.Minute = sourceList(_index).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList(_index).OffTime.Enable
						.GmtDirection = sourceList(_index).OffTime.GmtDirection
						.Hour = sourceList(_index).OffTime.Hour
						.Minute = sourceList(_index).OffTime.Minute
					End With
				End With
				_WeeklyTimerSettingList.Add(_WeeklyTimerSetting)
			Next

			Return _WeeklyTimerSettingList
		End Function

		''' <summary>
		''' Convert v7.2 to v5.0
		''' </summary>
		''' <param name="source">
		''' IN: v7.2 data
		''' </param>
		''' <param name="dest">
		''' IN/OUT: v5.0 data or empty
		''' </param>
		''' <remarks>if dest is Nothing, create new dest object</remarks>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' A Nothing dest is replaced by a new object that the caller also receives. Otherwise
			' the given object is overwritten.
			If dest Is Nothing Then
				dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
		''' Convert v7.2 to v5.0
		''' </summary>
		''' <param name="source">
		''' IN: v7.2 data
		''' </param>
		''' <param name="dest">
		''' IN/OUT: v5.0 data or empty
		''' </param>
		''' <remarks>if dest is Nothing, create new dest object</remarks>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
			' A Nothing dest is replaced by a new object that the caller also receives. Otherwise
			' the given object is overwritten.
			If dest Is Nothing Then
				dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime()
			End If

			With dest
				.IsEnable = source.IsEnable
				' The password is copied exactly as stored, along with its enable flag.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

	End Class
End Namespace
