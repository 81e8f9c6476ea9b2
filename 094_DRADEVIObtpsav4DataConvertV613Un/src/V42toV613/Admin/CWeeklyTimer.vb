Namespace V42toV613.Admin
    ''' <summary>
    ''' Static converters that copy the weekly power timer settings from the V42 object model into
    ''' the V613 object model.
    ''' </summary>
    Public Class CWeeklyTimer

		''' <summary>
        ''' To change the SettingData from V42 to V613, SettingData refers to the feature.
        ''' </summary>
        ''' <param name="source">Instance of V42 object</param>
        ''' <param name="dest">Instance of V613 object(null)</param>
        ''' <returns>Instance of V613 object(updated)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer _
                            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer _
                            ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef. When the caller passes Nothing, the new object is also written back
            ' to the caller's variable, not only returned.
            If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
			End If
			With dest
				'IsEnable
				.IsEnable = source.IsEnable
				'WeeklyTimerSettingList
				If source.WeeklyTimerSettingList.Count = 0 Then
					' The timer list on dest is always replaced. An empty source gives a fresh
					' empty collection, so entries already on dest never survive.
					.WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
				Else
					.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
				End If
				'LunchTime
				.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
				'OverTime
				.OverTime = ConvertOverTime(source.OverTime, .OverTime)
				'Permission
				With .Permission
					.FaxPrint = source.Permission.FaxPrint
					.PcPrint = source.Permission.PcPrint
				End With
			End With

			Return dest
		End Function

		''' <summary>
		''' To change the collection SettingData from V42 to V613, SettingData refers to the feature.
		''' </summary>
		''' <param name="sourceList">Instance of V42 object(Collection)</param>
		''' <returns>Instance of V613 object(Collection)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
							) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			Dim intCount As Integer = 0
			Dim listWeekTimerSetCollection As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

			' An empty source list gives an empty collection. Source order is kept, and every
			' entry is a new V613 object, so nothing is shared with the source.
			For intCount = 0 To sourceList.Count - 1 Step 1
				Dim objWeekTimerSet As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
				objWeekTimerSet.IsEnable = sourceList.Item(intCount).IsEnable
				objWeekTimerSet.Week = sourceList.Item(intCount).Week
				With objWeekTimerSet
					' OnTime and OffTime must already exist on a new CWeeklyTimerSetting, because
					' only their fields are assigned.
					With .OnTime
						.Enable = sourceList.Item(intCount).OnTime.Enable
						.GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
						.Hour = sourceList.Item(intCount).OnTime.Hour
						.Minute = sourceList.Item(intCount).OnTime.Minute
					End With

					With .OffTime
						.Enable = sourceList.Item(intCount).OffTime.Enable
						.GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
						.Hour = sourceList.Item(intCount).OffTime.Hour
						.Minute = sourceList.Item(intCount).OffTime.Minute
					End With

					listWeekTimerSetCollection.Add(objWeekTimerSet)
				End With
			Next
			Return listWeekTimerSetCollection
		End Function

		''' <summary>
		''' To change the LunchTime SettingData from V42 to V613, SettingData refers to the feature.
		''' </summary>
		''' <param name="source">Instance of V42 object</param>
		''' <param name="dest">Instance of V613 object(null)</param>
		''' <returns>Instance of V613 object(updated)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime _
											, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime _
											) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
			' Same ByRef rule as ConvertItem: a Nothing dest is created here and handed back
			' through the parameter.
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
		''' To change the OverTime SettingData from V42 to V613, SettingData refers to the feature.
		''' </summary>
		''' <param name="source">Instance of V42 object</param>
		''' <param name="dest">Instance of V613 object(null)</param>
		''' <returns>Instance of V613 object(updated)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime _
										, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime _
										) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
			If dest Is Nothing Then
				dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
			End If
			With dest
				.IsEnable = source.IsEnable
				' The password is copied exactly as stored, with no conversion.
				.Password = source.Password
				.IsPasswordEnable = source.IsPasswordEnable
			End With

			Return dest
		End Function

	End Class
End Namespace
