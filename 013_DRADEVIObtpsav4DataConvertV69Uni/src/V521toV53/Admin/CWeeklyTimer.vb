' Converts the weekly timer admin settings from the V521 data objects to the V53 ones, copying
' values field by field without changing them. ConvertItem is the entry point. It rebuilds the
' timer list through ConvertList and hands the lunch-time and overtime parts to ConvertLunchTime
' and ConvertOverTime. It passes the destination's current sub-objects to them, so those are
' filled in place when present. The three ByRef functions create the target only when given
' Nothing, and they also return it.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V521toV53.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a new object made here also lands in the caller's variable;
            ' an existing one is updated in place, and members not set below keep their values.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches give a fresh collection, so the list dest held before is replaced,
                ' not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' VB copies the .LunchTime property into the ByRef parameter and writes it back
                ' after the call, so an existing lunch-time object is reused and a missing one is
                ' created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not checked for Nothing: it must already exist on both source and
                ' dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As CWeeklyTimerSetting
            Dim IDX As Integer = 0
            ConvertList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Entry N of the result comes from entry N of the source; an empty source runs the
            ' loop from 0 to -1 and returns an empty collection.
            For IDX = 0 To sourceList.Count - 1
                destItem = New CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList.Item(IDX).IsEnable
                    .Week = sourceList.Item(IDX).Week

                    With .OnTime
                        .Enable = sourceList.Item(IDX).OnTime.Enable
                        .GmtDirection = sourceList.Item(IDX).OnTime.GmtDirection
                        .Hour = sourceList.Item(IDX).OnTime.Hour
                        .Minute = sourceList.Item(IDX).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(IDX).OffTime.Enable
                        .GmtDirection = sourceList.Item(IDX).OffTime.GmtDirection
                        .Hour = sourceList.Item(IDX).OffTime.Hour
                        .Minute = sourceList.Item(IDX).OffTime.Minute
                    End With

                End With
                ConvertList.Add(destItem)
            Next
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same create-or-reuse rule as ConvertItem: a Nothing dest is replaced by a new object
            ' that the caller also receives.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                ' The password and its enable flag are copied as is, with no change of form.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
