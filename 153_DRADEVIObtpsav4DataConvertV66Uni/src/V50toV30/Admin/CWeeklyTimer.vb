' Converts V50 weekly timer settings to V30 by copying the enable flag, the per-day timer list,
' the lunch and overtime settings and the fax and PC print permissions. ConvertItem fills a given
' or new target and delegates the list, lunch time and overtime parts to the other three methods,
' each of which copies fields one-for-one without changing values.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports Param50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports Param30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting

Namespace V50toV30.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As Param50.Permanent.CWeeklyTimer, _
                                           ByRef dest As Param30.Permanent.CWeeklyTimer) As Param30.Permanent.CWeeklyTimer
            '86A
            If dest Is Nothing Then
                ' Only a Nothing dest is replaced; because dest is ByRef, the caller's variable
                ' then refers to the new object.
                dest = New Param30.Permanent.CWeeklyTimer
            End If

            'Pub0 Weekly Timer Enable/Disable Setting(CL)
            'Pub1 Weekly Timer Setting(CL)
            'Pub2 Lunch Time Setting(CL)
            'Pub3 Over Time Setting(CL)
            With dest
                .IsEnable = source.IsEnable

                ' Both branches give dest a new collection, so entries already in the dest list
                ' are discarded rather than appended to, and an empty source yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Param30.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime and OverTime objects of dest are passed in and reused
                ' when present; a Nothing one is created by the called method and stored back by
                ' this assignment.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Assumes dest.Permission is not Nothing; only FaxPrint and PcPrint are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As Param50.Permanent.Parameter.CWeeklyTimerSettingCollection) As Param30.Permanent.Parameter.CWeeklyTimerSettingCollection
            'Pub1 Weekly Timer Setting(CL)

            Dim i As Integer = 0
            Dim destList As Param30.Permanent.Parameter.CWeeklyTimerSettingCollection
            destList = New Param30.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destItem As Param30.Permanent.Parameter.CWeeklyTimerSetting
            ' One new V30 item is added per source entry, in the same order, so three source
            ' entries give items at indices 0 to 2. Each new item must have non-Nothing OnTime and
            ' OffTime.
            For i = 0 To sourceList.Count - 1
                destItem = New Param30.Permanent.Parameter.CWeeklyTimerSetting()

                With destItem
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' Enable, GmtDirection, Hour and Minute are copied as they are, with no range
                    ' check or time-zone adjustment.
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

                destList.Add(destItem)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Fills the given lunch time object, or a new one if dest is Nothing, copying the on and
        ''' off times field by field.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As Param50.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As Param30.Permanent.Parameter.CLunchTime) As Param30.Permanent.Parameter.CLunchTime
            'Pub2 Lunch Time Setting(CL)
            If dest Is Nothing Then
                dest = New Param30.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As Param50.Permanent.Parameter.COverTime, _
                                               ByRef dest As Param30.Permanent.Parameter.COverTime) As Param30.Permanent.Parameter.COverTime
            'Pub3 Over Time Setting(CL)
            If dest Is Nothing Then
                dest = New Param30.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied unchanged.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class
End Namespace
