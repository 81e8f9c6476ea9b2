' Converts a V422 weekly timer admin setting into its V322 form, field by field. ConvertItem is
' the entry point. It fills a target that the caller supplies, or creates one, and passes the
' schedule list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. The same object it wrote to is returned. Each helper follows the same pattern
' of create if Nothing, copy, then return, so a caller can pass an existing target to update or
' Nothing to get a new one.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent

Namespace V422toV322.Admin


	Public Class CWeeklyTimer
		Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer,
										   ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) _
										   As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

			' dest is ByRef, so a new object created here also reaches the caller's variable, not
			' just the return value. source and its nested parts are never checked for Nothing, so
			' each one used below must exist.
			If dest Is Nothing Then
				dest = New DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				'FW未対応の為空データを設定	
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New Parameter.CWeeklyTimerSettingCollection

				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' Passing dest's current LunchTime lets the helper reuse that object when it
				' exists and create one only when it is Nothing. The result is stored back either
				' way.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				'DataObjectV422から追加'
				'DataObjectV322にないデータは捨てる'

				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With

			End With

			Return dest
		End Function
		''' <summary>
		''' Builds a new V322 collection with one new entry per source entry, in the same order. For
		''' example, three source settings give three entries at indexes 0 to 2, and an empty source
		''' gives an empty collection. Each new setting must already hold OnTime and OffTime
		''' objects, because the loop writes into them without creating them.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
										   As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim i As Integer = 0
			Dim objWeeklyTimerSettingList As New Parameter.CWeeklyTimerSettingCollection
			Dim objWeeklyTimerSetting As Parameter.CWeeklyTimerSetting

			For i = 0 To sourceList.Count - 1

				objWeeklyTimerSetting = New Parameter.CWeeklyTimerSetting

				With objWeeklyTimerSetting
					.IsEnable = sourceList(i).IsEnable
					' Week is the same text in both formats.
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

				objWeeklyTimerSettingList.Add(objWeeklyTimerSetting)

			Next


			Return objWeeklyTimerSettingList

		End Function

		''' <summary>昼休み</summary>
		Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime,
										   ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
										   As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If dest Is Nothing Then
				dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
			End If

			With dest
				.IsEnable = source.IsEnable

				'DataObjectV422とDataObjectV322で階層が異なる為設定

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

		''' <summary>残業時間</summary>
		Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime,
										   ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) _
										   As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

			If dest Is Nothing Then
				dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				.IsEnable = source.IsEnable
				' The password is copied as is, with no change of form.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With


			Return dest
		End Function

	End Class


End Namespace
