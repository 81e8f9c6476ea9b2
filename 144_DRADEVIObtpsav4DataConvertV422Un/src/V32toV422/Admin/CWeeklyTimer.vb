' Copies V32 weekly timer settings into the V422 object. ConvertItem copies the enable flag and
' the permissions and rebuilds the weekly schedule list through ConvertList. It fills the
' lunch-time and over-time settings through ConvertLunchTime and ConvertOverTime, each of which
' creates its target only when handed Nothing.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V32toV422.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                   ByRef dest As Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                                 As Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a Nothing argument is replaced in the caller's variable by
            ' the object that is also returned.
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Either branch assigns a new collection, so any schedule entries dest held before
                ' are dropped rather than merged. An empty source yields an empty list, not
                ' Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest's current LunchTime object is passed in, so it is filled in place when
                ' present and created only when it is Nothing. Assigning the result back stores a
                ' newly created object; OverTime follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest and source must both already hold one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function


        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                              As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0

            ' One new setting object is made per source entry, kept in source order, so the result
            ' never shares entries with source.
            Dim ret As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim work As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To source.Count - 1

                work = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With work
                    .IsEnable = source(i).IsEnable
                    .Week = source(i).Week

                    ' OnTime and OffTime are written through With into the sub-objects the new
                    ' setting already holds. Each time keeps its enable flag, GMT direction, hour
                    ' and minute unchanged.
                    With .OnTime
                        .Enable = source(i).OnTime.Enable
                        .GmtDirection = source(i).OnTime.GmtDirection
                        .Hour = source(i).OnTime.Hour
                        .Minute = source(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source(i).OffTime.Enable
                        .GmtDirection = source(i).OffTime.GmtDirection
                        .Hour = source(i).OffTime.Hour
                        .Minute = source(i).OffTime.Minute
                    End With

                End With

                ret.Add(work)

            Next

            Return ret
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                        ByRef dest As Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                        As Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' A Nothing dest is created here; otherwise its fields are overwritten in place and
            ' the same object is returned.
            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                     ByRef dest As Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                     As Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and IsPasswordEnable are copied unchanged and independently;
                ' nothing here checks one against the other.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class


End Namespace
