' Converts the weekly power timer settings of the admin data from the V51 object model into the
' V63 one. ConvertItem is the entry point. It fills a V63 object the caller passes in, or a new
' one, then hands the schedule list to ConvertList and the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime. All members are shared and keep no state. Each helper
' fills an existing target when given one and returns it, so ConvertItem stores the result back
' into the same property.
Imports DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V51toV63.Admin

	Public Class CWeeklyTimer

		''' <summary>
		''' デバイスデータをコピーして返します
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem( _
			 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, _
			 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) _
			 As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

			' Because dest is ByRef, a new instance made here also reaches the caller's variable,
			' not just the return value.
			If dest Is Nothing Then
				' 新規にインスタンスを作成する
				dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
			End If

			With dest
				.IsEnable = source.IsEnable

				' The source list must not be Nothing, since Count is read before either branch.
				' Both branches replace whatever list dest held with a fresh collection, so an
				' empty source gives an empty V63 list.
				If (source.WeeklyTimerSettingList.Count = 0) Then
					.WeeklyTimerSettingList = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If

				' The current dest.LunchTime is passed as the target. An existing V63 object is
				' filled in place, a missing one is created, and the returned object is stored
				' back either way.
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)

				'V51で追加された項目
				With .Permission
					' Permission is written into dest's existing Permission object; no new
					' instance is created for it here.
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' Builds a new V63 collection in source order, one setting per item, copying the enable
		''' flag, day and the four fields of both on and off times; a three-item source loops i = 0,
		''' 1, 2 and adds three settings.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim i As Integer = 0
			Dim DestList As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
			Dim WeeklyTimerSetting As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

			For i = 0 To (sourceList.Count - 1) Step 1
				WeeklyTimerSetting = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				With WeeklyTimerSetting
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

				DestList.Add(WeeklyTimerSetting)
			Next
			Return DestList
		End Function

		Public Shared Function ConvertLunchTime( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
			ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
			As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime

			If dest Is Nothing Then
				' 新規にインスタンスを作成する
				dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

		Public Shared Function ConvertOverTime( _
			ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, _
			ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) _
			As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime

			If dest Is Nothing Then
				' 新規にインスタンスを作成する
				dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
			End If

			With dest
				.IsEnable = source.IsEnable
				' The password is copied unchanged, with no conversion between the two models.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function
	End Class
End Namespace
