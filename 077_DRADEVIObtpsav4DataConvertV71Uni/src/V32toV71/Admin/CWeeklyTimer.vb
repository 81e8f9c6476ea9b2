' Converts the weekly schedule settings from v3.2 to v7.1. ConvertItem copies the enable flag and
' the permissions itself. It hands the per-day schedule list to ConvertList, the lunch break to
' ConvertLunchTime and the overtime settings to ConvertOverTime. The lunch and overtime helpers
' follow the same pattern as ConvertItem: they fill a given destination object, or create one when
' it is Nothing, and return it.
Option Explicit On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace V32toV71.Admin
    ''' <summary>
    ''' 1週間スケジュール設定の変換を行います。
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 変換処理を行います。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A Nothing dest is replaced by a new object, which the caller also sees through the
            ' ByRef parameter.
            If dest Is Nothing Then
                dest = New v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so any schedule entries already in dest
                ' are dropped rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime and OverTime objects of dest are passed in, so they are
                ' updated in place when present and created only when Nothing; the return value is
                ' assigned back to cover the new-object case.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' スケジュール一覧の変換処理を行います。
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0
            Dim dest As New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds one new setting per source entry, in the same order; Week and the OnTime and
            ' OffTime fields (Enable, GmtDirection, Hour, Minute) are copied as they are, without
            ' range checks.
            For intCount = 0 To source.Count - 1
                Dim item As New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                item.IsEnable = source(intCount).IsEnable
                item.Week = source(intCount).Week
                With item
                    ' OnTime and OffTime must already exist on the freshly created item after
                    ' construction, since only their fields are set here.
                    With .OnTime
                        .Enable = source(intCount).OnTime.Enable
                        .GmtDirection = source(intCount).OnTime.GmtDirection
                        .Hour = source(intCount).OnTime.Hour
                        .Minute = source(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(intCount).OffTime.Enable
                        .GmtDirection = source(intCount).OffTime.GmtDirection
                        .Hour = source(intCount).OffTime.Hour
                        .Minute = source(intCount).OffTime.Minute
                    End With
                End With
                dest.Add(item)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' 昼休設定の変換処理を行います。
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                ' The same four time fields are copied here as for each weekly entry, but into the
                ' lunch break's OnTime and OffTime.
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
        ''' OVERTIME設定の変換処理を行います。
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                ' The overtime password and its enable flag are copied unchanged, with no
                ' conversion between the two models.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
