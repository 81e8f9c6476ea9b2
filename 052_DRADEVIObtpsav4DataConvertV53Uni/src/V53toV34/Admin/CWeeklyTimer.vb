' Copies a weekly power schedule from the V53 admin model into its V34 counterpart, field by
' field, without changing any values. ConvertItem is the entry point: it fills the destination or
' creates one, rebuilds the per-day list through ConvertList, and hands the lunch-time and
' overtime parts to ConvertLunchTime and ConvertOverTime. It passes the destination's own
' sub-objects so they are refilled in place when present. The ByRef dest parameters let a caller
' receive a newly created object through the argument as well as the return value.
Imports CWeeklyTimerType = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent

#Region "WeeklyTimer"
Namespace V53toV34.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As CWeeklyTimerType.CWeeklyTimer) As CWeeklyTimerType.CWeeklyTimer
            ' When the caller passes Nothing, a fresh V34 timer is created, and because dest is
            ' ByRef the caller's variable now refers to it too.
            If dest Is Nothing Then dest = New CWeeklyTimerType.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' The setting list is always replaced, never merged, so entries already in a
                ' reused dest are dropped; an empty source yields an empty V34 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerType.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current sub-object is passed so it is refilled in place; if it is Nothing,
                ' ConvertLunchTime creates one and this assignment stores it.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written directly into the object dest already holds; no new one is
                ' created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerType.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            ' Each source entry becomes one new V34 setting appended in the same order, so three
            ' entries at indexes 0 to 2 give a three-entry list; with zero entries the loop body
            ' never runs.
            Dim destList As New CWeeklyTimerType.Parameter.CWeeklyTimerSettingCollection
            'ブロック追加
            For i = i To sourceList.Count - 1
                Dim dest As New CWeeklyTimerType.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    'OnTime
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    'OffTime
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                destList.Add(dest)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CWeeklyTimerType.Parameter.CLunchTime) As CWeeklyTimerType.Parameter.CLunchTime
            ' Same refill-or-create rule as ConvertItem; the on and off times are copied into the
            ' OnTime and OffTime objects dest already holds.
            If dest Is Nothing Then dest = New CWeeklyTimerType.Parameter.CLunchTime

            With dest
                .IsEnable = source.IsEnable
                'OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As CWeeklyTimerType.Parameter.COverTime) As CWeeklyTimerType.Parameter.COverTime
            ' Creates the overtime object only when none is given; the password and its enable
            ' flag are copied as they are.
            If dest Is Nothing Then dest = New CWeeklyTimerType.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
#End Region
