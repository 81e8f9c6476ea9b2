' Copies a V50 permanent weekly-timer admin setting into its V55 counterpart, field by field.
' ConvertItem copies the enable flag and the fax and PC print permissions itself. It hands the
' daily on/off schedule list to ConvertList, the lunch window to ConvertLunchTime and the overtime
' password settings to ConvertOverTime. The helpers that take a ByRef destination create it when
' Nothing is passed, so callers can fill an existing V55 object or get a new one back. ConvertList
' always builds a new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V50toV55.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Namespace V50toV55.Admin
	Public Class CWeeklyTimer
#Region " Public Method "
		''' <summary>
		''' Fills dest in place and also returns it. Because dest is ByRef, a caller passing Nothing
		''' receives the new object through both the argument and the return value. source and its
		''' nested objects are read without null checks.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
			If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
			With dest

				.IsEnable = source.IsEnable

				' An empty source list gets a fresh empty V55 collection without going through
				' ConvertList. Both branches replace whatever list dest held before.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If

				' Passing dest's current LunchTime and OverTime lets the helpers update those
				' objects in place. A new one is made only when the current one is Nothing, and
				' the result is assigned back.
				.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

				' No new Permission object is created here, so this step relies on dest.Permission
				' already existing.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With
			Return dest
		End Function
		''' <summary>
		''' Builds a new V55 item for each source entry in index order, so the result has the same
		''' count and order as sourceList.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim result As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			For i = 0 To sourceList.Count - 1
				Dim item As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With item
					.IsEnable = sourceList(i).IsEnable
					.Week = sourceList(i).Week
					' OnTime and OffTime are filled through the new item's own sub-objects. Enable
					' flag, GMT direction, hour and minute are copied with no range checks.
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
				result.Add(item)
			Next
			Return result
		End Function
		''' <summary>
		''' Uses the same fill-or-create pattern as ConvertItem: the window's enable flag and both
		''' times are copied verbatim into dest.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
		''' The overtime enable flag, password and password-enable flag are copied as they are.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With
			Return dest
		End Function
#End Region
	End Class
End Namespace
