' Converts the V512s weekly timer admin settings into the V611 object of the same shape by copying
' field by field. ConvertItem drives the work. It fills or creates the destination and rebuilds
' the weekday schedule through ConvertList. It then hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime, passing the destination's current sub-objects so they are
' filled in place when present. Each helper creates its target when given Nothing and returns it,
' so callers may pass either an existing object or Nothing.
Namespace V512stoV611.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer _
                                ) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

                            ' Because dest is ByRef, a caller that passes Nothing gets the created
                            ' object back in its own variable as well as in the return value.
                            ' source must not be Nothing, since its members are read without
                            ' checks.
                            If dest Is Nothing Then
                                dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
                            End If

                            With dest
                                .IsEnable = source.IsEnable

                                ' An empty source list and ConvertList both end in a fresh empty
                                ' collection, because a loop over 0 To -1 runs zero times. Either
                                ' branch therefore replaces whatever list dest held rather than
                                ' merging into it.
                                If source.WeeklyTimerSettingList.Count = 0 Then
                                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                                Else
                                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                                End If

                                '隿秴栘兕?
                                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                                '軐ĉ?
                                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                                ' Permission is not replaced; the two print flags are written into
                                ' the Permission object that dest already holds.
                                With .Permission
                                    .FaxPrint = source.Permission.FaxPrint
                                    .PcPrint = source.Permission.PcPrint
                                End With

                            End With


                            Return dest
    End Function


    Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iCnt As Integer = 0
        Dim cols As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim col As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Each source entry becomes a brand-new V611 setting appended in the same order, so index
        ' i in the result matches index i in the source; a source list of 3 entries gives a
        ' collection of 3.
        For iCnt = 0 To sourceList.Count - 1
            col = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With col
                .IsEnable = sourceList(iCnt).IsEnable
                .Week = sourceList(iCnt).Week

                '惀隿??
                With .OnTime
                    .Enable = sourceList(iCnt).OnTime.Enable
                    .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                    .Hour = sourceList(iCnt).OnTime.Hour
                    .Minute = sourceList(iCnt).OnTime.Minute
                End With

                '隿???
                With .OffTime
                    .Enable = sourceList(iCnt).OffTime.Enable
                    .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                    .Hour = sourceList(iCnt).OffTime.Hour
                    .Minute = sourceList(iCnt).OffTime.Minute
                End With
            End With
            cols.Add(col)

        Next iCnt

        Return cols
    End Function

    '嘄峷乂乚

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                ) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' When called from ConvertItem with dest.LunchTime, an existing lunch-time object is
        ' updated rather than replaced.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    '軐ĉ丆

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime _
                                ) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            ' The password and its enable flag are copied as they are, with no transformation.
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function
End Class
End Namespace
