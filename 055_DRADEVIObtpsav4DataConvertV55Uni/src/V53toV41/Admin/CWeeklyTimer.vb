' Converts the V53 weekly on/off timer admin setting into its V41 counterpart by copying values
' field by field. ConvertItem is the entry point: it fills a caller-supplied or newly created V41
' object and hands the schedule list, lunch time and over time parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. Every converter reads the source members directly, so the
' source object and its nested members must not be Nothing.
#Region "Imports"

Imports System

Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV53

#End Region 'Imports

Namespace V53toV41.Admin


#Region "CWeeklyTimer"
	Public Class CWeeklyTimer

#Region "Method"

		''' <summary>
		''' When dest is Nothing a new V41 object is created and stored back through the ByRef
		''' parameter, so the caller's variable and the return value refer to the same object.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
										   ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

			If dest Is Nothing Then
				dest = New v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable
				
				' An empty source list yields a fresh empty V41 collection. Either branch replaces
				' whatever list dest held before, so existing V41 entries are dropped, not merged.
				If ( source.WeeklyTimerSettingList.Count = 0 ) Then
				.WeeklyTimerSettingList = New v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
				.WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
				End If
				
				' The current dest members are passed as the target, so an existing LunchTime or
				' OverTime object is filled in place; a new one is created only when the member is
				' Nothing.
				.LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

				' Only the two print flags are copied, into the Permission object dest already
				' holds; no new Permission object is created here.
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Builds a new V41 collection with one new setting per source entry, in the same order, so
		''' entry i of the result comes from entry i of the source.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim iCount As Integer = 0
			Dim listDest As New v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim destInfo As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			For iCount = 0 To sourceList.Count - 1
				destInfo = New v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With destInfo
					.IsEnable = sourceList(iCount).IsEnable
					.Week = sourceList(iCount).Week
					' The on and off times are copied field by field, including the GMT direction,
					' into the time objects held by the new setting.
					With .OnTime
						.Enable = sourceList(iCount).OnTime.Enable
						.GmtDirection = sourceList(iCount).OnTime.GmtDirection
						.Hour = sourceList(iCount).OnTime.Hour
						.Minute = sourceList(iCount).OnTime.Minute
					End With
					With .OffTime
						.Enable = sourceList(iCount).OffTime.Enable
						.GmtDirection = sourceList(iCount).OffTime.GmtDirection
						.Hour = sourceList(iCount).OffTime.Hour
						.Minute = sourceList(iCount).OffTime.Minute
					End With

				End With
				listDest.Add(destInfo)
			Next
			Return listDest
		End Function

		''' <summary>
		''' Like ConvertItem, this reuses dest when given and creates it when Nothing; the enable
		''' flag and both time points are copied unchanged.
		''' </summary>
		Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
													  ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
			If dest Is Nothing Then
				dest = New v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
		''' The password and its enable flag are copied as they are, with no conversion of the
		''' value.
		''' </summary>
		Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
													   ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				.IsEnable = source.IsEnable
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

#End Region 'Method

	End Class
#End Region 'CWeeklyTimer

End Namespace
