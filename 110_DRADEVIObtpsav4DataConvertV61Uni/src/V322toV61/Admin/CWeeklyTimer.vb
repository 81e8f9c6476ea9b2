' Converts the V3.22 weekly timer settings into the V61 object. ConvertItem copies the enable flag
' and the permissions itself. It delegates the per-day list to ConvertList, and the lunch and
' overtime blocks to ConvertLunchTime and ConvertOverTime. Each helper creates its target when
' none is supplied, so ConvertItem works on either a new or an existing dest.
Namespace V322toV61.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

            ' インスタンス生成
            If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Either branch replaces dest's list with a new collection, so any settings
                ' already on a reused dest are dropped. An empty source gives an empty list rather
                ' than Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's current LunchTime is handed in so that it is filled in place, or created
                ' when Nothing, and the result is assigned back. OverTime follows the same
                ' pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written into dest's existing object and is not created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source _
            As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmp As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' One new setting is built per source entry, in the same order, so three source
            ' entries give three V61 entries. The on and off times copy the enable flag,
            ' GmtDirection, hour and minute unchanged.
            For i = 0 To source.Count - 1
                tmp = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With tmp
                    .IsEnable = source(i).IsEnable
                    .Week = source(i).Week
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
                dest.Add(tmp)
            Next
            Return dest
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' ConvertItem passes in dest's own LunchTime, so an existing object is overwritten
            ' field by field rather than replaced.
            If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            ' OverTime copies the enable flag, the password and the password's enable flag as they
            ' are.
            If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
