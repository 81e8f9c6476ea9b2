' Copies V4 weekly timer settings into V611 form. ConvertItem fills an existing or new target and
' replaces its per-day list with a collection built by ConvertList. It passes the target's current
' lunch time and overtime objects to ConvertLunchTime and ConvertOverTime, which fill them in
' place or create them when absent. The permission flags are copied last.
Option Explicit On
Namespace V40toV611.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(
                                          ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer,
                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                          As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is created only when it is Nothing; otherwise its fields are overwritten and
            ' the same instance is returned.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable

                '各曜日毎の設定
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current sub-object is passed ByRef, so it is reused when present and created
                ' when Nothing. The result is assigned back to the property either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into, not created, so it must already exist on dest.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' One new setting is made per source entry, in index order. source(intIndex) and
            ' source.Item(intIndex) reach the same element.
            For intIndex = 0 To source.Count - 1
                item = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = source.Item(intIndex).IsEnable
                    .Week = source.Item(intIndex).Week
                    With .OnTime
                        ' OnTime and OffTime must already exist on each new setting, since they
                        ' are filled here and not created.
                        .Enable = source(intIndex).OnTime.Enable
                        .GmtDirection = source(intIndex).OnTime.GmtDirection

                        .Hour = source(intIndex).OnTime.Hour
                        .Minute = source(intIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(intIndex).OffTime.Enable
                        .GmtDirection = source(intIndex).OffTime.GmtDirection
                        .Hour = source(intIndex).OffTime.Hour
                        .Minute = source(intIndex).OffTime.Minute
                    End With
                End With
                dest.Add(item)
            Next
            Return dest
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                ' OnTime and OffTime are copied field by field into dest's existing objects,
                ' keeping Enable, GmtDirection, Hour and Minute unchanged.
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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                ' Only these three fields are written, so any other state on an existing dest
                ' stays as it was.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
