' Copies a V55 weekly timer admin setting into the V52 object model, field by field, with no value
' transformed. ConvertItem is the entry point: it fills or creates the destination, rebuilds the
' schedule list through ConvertList, and hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Those two helpers follow the same fill-or-create pattern
' on a ByRef destination. The source and its nested members are read without null checks, so each
' must be set.
Namespace V55toV52.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <param name="source">Source WeeklyTimer Item</param>
        ''' <param name="dest">Destination WeeklyTimer Item</param>
        ''' <returns>CWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a newly created object reaches the caller through its own variable
            ' as well as through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a new collection, so any schedule entries dest already
                ' held are dropped; an empty source just skips the copy loop.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime is passed ByRef, so the helper fills it in place, or
                ' creates one when it is Nothing; the result is then assigned back to the
                ' property.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest must already carry a Permission object;
                ' only the fax and PC print flags are carried over.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert CWeeklyTimerSettingCollection
        ''' </summary>
        ''' <param name="sourceList">CWeeklyTimerSettingCollection</param>
        ''' <returns>CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a new V52 collection with one entry per source entry, in the same order; for
            ' example, a source of three settings yields three new settings at indexes 0 to 2.
            Dim index As Integer = 0
            Dim destList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' Count - 1 makes the loop run zero times for an empty list, which returns an empty
            ' collection.
            For index = 0 To sourceList.Count - 1
                Dim weeklyTimerSetting As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = _
                New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With weeklyTimerSetting
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    ' OnTime and OffTime are filled on the objects the new setting already holds,
                    ' so its constructor must have created them.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With

                destList.Add(weeklyTimerSetting)
            Next index

            Return destList
        End Function

        ''' <summary>
        ''' Convert CLunchTime
        ''' </summary>
        ''' <param name="source">CLunchTime</param>
        ''' <param name="dest">CLunchTime</param>
        ''' <returns>CLunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same fill-or-create rule as ConvertItem: an existing dest keeps its identity and
            ' only has its enable flag, on time and off time overwritten.
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Convert COverTime
        ''' </summary>
        ''' <param name="source">COverTime</param>
        ''' <param name="dest">COverTime</param>
        ''' <returns>COverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The enable flag, password and password-enable flag are copied unchanged; the
            ' password value passes through with no conversion.
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime()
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
