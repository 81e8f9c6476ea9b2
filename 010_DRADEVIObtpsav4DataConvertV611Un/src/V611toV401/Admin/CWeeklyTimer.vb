' Copies V611 weekly power-timer settings into the V401 model. ConvertItem sets the enable flag,
' builds the per-day schedule list through ConvertList, refreshes lunch and overtime settings
' through their own converters, and copies the fax and PC print permissions. The helpers that take
' a ByRef dest create the target when it is Nothing, fill it in place, and also return it, so
' callers may use either the argument or the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V611toV401.Admin
	''' <summary>
	''' Copies V611 weekly power-timer settings into the V401 model field by field, because the two
	''' versions use separate types.
	''' </summary>
	Public Class CWeeklyTimer
		''' <summary>V611からV401へ変換</summary>
		''' <param name="source">コピー元</param>
		''' <param name="dest">コピー先</param>
		''' <returns>コピー後のV401データ</returns>
		Public Overloads Shared Function ConvertItem(ByVal source As V611.Device.AdminSetting.Permanent.CWeeklyTimer, _
													 ByRef dest As V401.Device.AdminSetting.Permanent.CWeeklyTimer) As V401.Device.AdminSetting.Permanent.CWeeklyTimer

			If dest Is Nothing Then dest = New V401.Device.AdminSetting.Permanent.CWeeklyTimer

			With dest
				.IsEnable = source.IsEnable

				' An empty source list yields a fresh empty V401 collection, so settings already
				' in dest's list are dropped either way.
				If source.WeeklyTimerSettingList.Count = 0 Then
					.WeeklyTimerSettingList = New V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' The existing LunchTime is passed as the ByRef target, so it is reused when
				' present and created when Nothing; the returned object is then assigned back.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

				.OverTime = ConvertOverTime(source.OverTime, .OverTime)


				.Permission.FaxPrint = source.Permission.FaxPrint						'条件追加 2011/04/07 V4_V2コンバート対応
				.Permission.PcPrint = source.Permission.PcPrint							'条件追加 2011/04/07 V4_V2コンバート対応

			End With

			Return dest

		End Function

		Public Shared Function ConvertList(ByVal sourceList As V611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim idx As Integer = 0
			Dim dest As New V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim item As V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			' Each source setting becomes a new V401 item appended in the same order, so index
			' positions match between the two lists.
			For idx = 0 To sourceList.Count - 1
				item = New V401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With item
					.IsEnable = sourceList(idx).IsEnable
					.Week = sourceList(idx).Week

					' On and off times are copied field by field, including the GMT direction,
					' with no conversion of hour or minute values.
					With .OnTime
						.Enable = sourceList(idx).OnTime.Enable
						.GmtDirection = sourceList(idx).OnTime.GmtDirection
						.Hour = sourceList(idx).OnTime.Hour
						.Minute = sourceList(idx).OnTime.Minute
					End With

					With .OffTime
						.Enable = sourceList(idx).OffTime.Enable
						.GmtDirection = sourceList(idx).OffTime.GmtDirection
						.Hour = sourceList(idx).OffTime.Hour
						.Minute = sourceList(idx).OffTime.Minute
					End With

				End With

				dest.Add(item)
			Next

			Return dest

		End Function

		Public Shared Function ConvertLunchTime(ByVal source As V611.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
												ByRef dest As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V401.Device.AdminSetting.Permanent.Parameter.CLunchTime

			' Only the enable flag and the on and off times are copied; other members of an
			' existing dest stay as they were.
			If dest Is Nothing Then dest = New V401.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

		Public Shared Function ConvertOverTime(ByVal source As V611.Device.AdminSetting.Permanent.Parameter.COverTime, _
											   ByRef dest As V401.Device.AdminSetting.Permanent.Parameter.COverTime) As V401.Device.AdminSetting.Permanent.Parameter.COverTime


			If dest Is Nothing Then dest = New V401.Device.AdminSetting.Permanent.Parameter.COverTime

			With dest
				.IsEnable = source.IsEnable

				' The overtime password is carried over unchanged along with its enable flag.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest

		End Function

	End Class
End Namespace
