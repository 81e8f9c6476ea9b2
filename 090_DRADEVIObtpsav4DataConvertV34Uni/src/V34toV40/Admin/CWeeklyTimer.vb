' Copies a V34 weekly-timer admin setting into the V40 object model. ConvertItem fills a
' caller-supplied or newly created V40 timer, rebuilds the schedule list with ConvertList, and
' passes the existing lunch-time and overtime sub-objects to ConvertLunchTime and ConvertOverTime,
' which update them in place or create them when they are missing. No value is altered on the way.
' The source and its nested members are dereferenced without any Nothing check, so they must all
' be present.
Namespace V34toV40.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Uses dest when it is supplied and creates it otherwise; because the parameter is ByRef,
        ''' the caller's variable and the return value refer to the same instance.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a new collection, empty or converted, so the previous V40
                ' list is always discarded and never merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current V40 LunchTime goes in ByRef and is written back after the call, so
                ' an existing instance is reused, while a missing one is created by the helper.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' The existing Permission object is kept and only its fax-print and PC-print flags
                ' are overwritten.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Creates one new V40 setting per source entry and appends it, which preserves order; a
        ''' source with entries at indexes 0, 1 and 2 gives a V40 list of three in the same order,
        ''' and a count of zero gives the bound -1, so the loop does not run.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim loopCount As Integer = 0
            Dim destList As New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For loopCount = 0 To sourceList.Count - 1
                Dim dest As New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With dest
                    .IsEnable = sourceList(loopCount).IsEnable
                    .Week = sourceList(loopCount).Week

                    With .OnTime
                        .Enable = sourceList(loopCount).OnTime.Enable
                        .GmtDirection = sourceList(loopCount).OnTime.GmtDirection
                        .Hour = sourceList(loopCount).OnTime.Hour
                        .Minute = sourceList(loopCount).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(loopCount).OffTime.Enable
                        .GmtDirection = sourceList(loopCount).OffTime.GmtDirection
                        .Hour = sourceList(loopCount).OffTime.Hour
                        .Minute = sourceList(loopCount).OffTime.Minute
                    End With

                End With

                destList.Add(dest)

            Next loopCount

            Return destList

        End Function

        ''' <summary>
        ''' Copies the enable flag and both time points field by field into an existing or new dest;
        ''' other properties of an existing dest are left as they were.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the overtime enable flag, password and password flag unchanged into an existing
        ''' or new dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                             ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                             As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime()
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
