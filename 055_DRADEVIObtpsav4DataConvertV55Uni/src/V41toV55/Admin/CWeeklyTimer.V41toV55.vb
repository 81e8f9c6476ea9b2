' Converts a V41 weekly-timer admin setting into its V55 counterpart by copying it field by field.
' ConvertItem is the entry point. It fills the enable flag and the permissions itself, and hands
' the day-by-day schedule list, the lunch-time window and the overtime settings to ConvertList,
' ConvertLunchTime and ConvertOverTime. The item converters take either an existing V55 object to
' fill in place or Nothing to get a new one, and all of them only read from the V41 source.
Namespace V41toV55.Admin
    Public Class CWeeklyTimer

#Region " ConvertItem "

        ''' <summary>
        ''' Fills dest from source and also returns it. Because dest is ByRef, a Nothing passed in
        ''' is replaced by the new object in the caller's variable as well. Nested objects already
        ''' on dest are reused rather than replaced, except the schedule list.
        ''' </summary>
        Public Shared Function ConvertItem( _
         ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer _
        ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch gives dest a new V55 collection, so any schedule entries dest held
                ' before are dropped. source.WeeklyTimerSettingList must not be Nothing, because
                ' Count is read first.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest.LunchTime is a property passed ByRef, so VB copies it in and
                ' writes it back after the call. If it was Nothing, the converter creates one, and
                ' the returned object is assigned here again.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is filled in place and never created here, so dest.Permission must
                ' already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function

#End Region

#Region " ConvertList "

        Public Shared Function ConvertList( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim nIndex As Int32 = 0
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Builds one new V55 setting per source entry, keeping the source order. For example,
            ' a three-entry source gives destList items 0, 1 and 2 matching source items 0, 1 and
            ' 2. OnTime and OffTime are written in place on each new setting.
            For nIndex = 0 To sourceList.Count - 1 Step 1

                destData = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destData
                    .IsEnable = sourceList.Item(nIndex).IsEnable
                    .Week = sourceList.Item(nIndex).Week
                    With .OnTime
                        .Enable = sourceList.Item(nIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(nIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(nIndex).OnTime.Hour
                        .Minute = sourceList.Item(nIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(nIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(nIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(nIndex).OffTime.Hour
                        .Minute = sourceList.Item(nIndex).OffTime.Minute
                    End With
                End With
                destList.Add(destData)

            Next nIndex

            Return destList

        End Function

#End Region

#Region " ConvertLunchTime "

        Public Shared Function ConvertLunchTime( _
         ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime _
        ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same fill-or-create contract as ConvertItem. OnTime and OffTime on dest are updated
            ' in place, so they must exist.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

#End Region

#Region " ConvertOverTime "

        Public Shared Function ConvertOverTime( _
         ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime _
        ) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The overtime password is copied as-is, together with its enable flag.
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
