' Converts V322 weekly timer settings into V66: the enable flag, the per-day on/off schedule, the
' lunch break, overtime and the print permissions. ConvertItem drives the conversion, calling
' ConvertList for the schedule and ConvertLunchTime and ConvertOverTime for the sub-objects. Each
' of those fills an existing target object, or creates one when given Nothing.
Option Strict On
Option Explicit On
Option Infer Off

Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Imports conv = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V322toV66.Common.CCommon

Namespace V322toV66.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Creates dest when it is Nothing and returns it. The schedule list is always replaced by
        ''' a new collection, so entries already on a reused target are dropped. The LunchTime and
        ''' OverTime objects already on the target are reused and overwritten. Permission is written
        ''' without a check, so it must already exist on the target.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches yield a new collection. An empty source simply skips the
                ' conversion loop, and ConvertList would also return an empty collection for zero
                ' items.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed in so that it is refilled in place. The returned
                ' object is stored back, which covers the case where it was Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new collection with one new V66 setting per source item, in the same order.
        ''' Week, the enable flags and the on and off times, including GmtDirection, are copied as
        ''' they are, with no shift of hours or minutes.
        ''' </summary>
        Public Shared Function ConvertList(source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim cnv As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim itm As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            cnv = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For i = 0 To source.Count - 1
                itm = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With itm
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With
                End With
                cnv.Add(itm)
            Next

            Return cnv
        End Function
        Public Shared Function ConvertLunchTime(source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Creates dest when it is Nothing, then copies the enable flag, the password and the
        ''' password's enable flag unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime()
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
