' Converts V32 weekly timer settings to V66. ConvertItem copies the enable switch and permissions,
' rebuilds the per-day setting list through ConvertList, and fills the lunch-time and over-time
' settings through ConvertLunchTime and ConvertOverTime. Those two helpers reuse the destination's
' existing sub-objects when present.
Imports DRADEVIO.bt.psa.v3

Namespace V32toV66.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' The setting list is always replaced with a new collection, never merged into dest's
            ' old one. An empty source yields an empty collection without a call to ConvertList.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime and OverTime objects are passed in, so they are
            ' filled in place when they exist and created when they are Nothing. Assigning the
            ' result back stores any newly created object.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written into dest's existing object, so that object must not be
            ' Nothing.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim intCnt As Integer = 0
        Dim ret As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim info As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' One new V66 setting is created per source entry, in source order. On and off times,
        ' including GmtDirection, are copied member by member without checking or adjusting them.
        For intCnt = 0 To source.Count - 1
            info = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With info
                .IsEnable = source(intCnt).IsEnable
                .Week = source(intCnt).Week
                With .OnTime
                    .Enable = source(intCnt).OnTime.Enable
                    .GmtDirection = source(intCnt).OnTime.GmtDirection
                    .Hour = source(intCnt).OnTime.Hour
                    .Minute = source(intCnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = source(intCnt).OffTime.Enable
                    .GmtDirection = source(intCnt).OffTime.GmtDirection
                    .Hour = source(intCnt).OffTime.Hour
                    .Minute = source(intCnt).OffTime.Minute
                End With
            End With
            ret.Add(info)
        Next
        Return ret
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' As in ConvertItem, a supplied object is overwritten field by field and returned. A
        ' Nothing dest is replaced by a new object, which is also written back through the ByRef
        ' argument.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
                                           ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        ' Only the enable switch, password and password switch are set; any other members of a
        ' reused dest keep their values.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
