' Copies a V32 weekly-timer admin setting into its V34 counterpart, field by field. ConvertItem is
' the entry point. It fills a destination, creating one if needed, and rebuilds the per-day
' setting list through ConvertList. It hands the lunch-time and overtime blocks to
' ConvertLunchTime and ConvertOverTime, passing the destination's current sub-objects so they are
' updated in place when they already exist. ConvertList always builds fresh V34 items, while the
' two other helpers reuse the object they are given. No null checks are made on the source or its
' nested objects, so they must all be present.
Namespace V32toV34.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a destination created here is also written back to the caller's
        ''' variable as well as returned. source.WeeklyTimerSettingList must not be Nothing, since
        ''' its Count is read.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches give an empty collection when the source is empty, because
                ' ConvertList with Count 0 runs no iterations.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime object, if any, is passed in and filled in place; only
                ' when it is Nothing does the helper create a new one. The same holds for OverTime
                ' on the next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, dest.OverTime)

                ' Permission is written into rather than replaced, so dest.Permission must already
                ' be non-null; only the FaxPrint and PcPrint flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function
        ''' <summary>
        ''' WeeklyTimerSettingList
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a new collection with one new V34 item per source item, in source order; for
            ' example, three source entries give three entries in the same sequence.
            Dim intCount As Integer = 0

            Dim objCWeeklyTimerSettingCollection As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For intCount = 0 To objV20WeeklyTimerSettingCollection.Count - 1
                Dim objCWeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With objCWeeklyTimerSetting
                    .IsEnable = objV20WeeklyTimerSettingCollection.Item(intCount).IsEnable
                    .Week = objV20WeeklyTimerSettingCollection.Item(intCount).Week

                    ' OnTime and OffTime of the new item are filled in place, so the V34 setting's
                    ' constructor must leave them non-null.
                    With .OnTime
                        .Enable = objV20WeeklyTimerSettingCollection.Item(intCount).OnTime.Enable
                        .GmtDirection = objV20WeeklyTimerSettingCollection.Item(intCount).OnTime.GmtDirection
                        .Hour = objV20WeeklyTimerSettingCollection.Item(intCount).OnTime.Hour
                        .Minute = objV20WeeklyTimerSettingCollection.Item(intCount).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = objV20WeeklyTimerSettingCollection.Item(intCount).OffTime.Enable
                        .GmtDirection = objV20WeeklyTimerSettingCollection.Item(intCount).OffTime.GmtDirection
                        .Hour = objV20WeeklyTimerSettingCollection.Item(intCount).OffTime.Hour
                        .Minute = objV20WeeklyTimerSettingCollection.Item(intCount).OffTime.Minute
                    End With

                End With

                objCWeeklyTimerSettingCollection.Add(objCWeeklyTimerSetting)
            Next

            Return objCWeeklyTimerSettingCollection

        End Function

        ''' <summary>
        ''' Same create-if-Nothing, fill-in-place pattern as ConvertItem: the enable flag plus the
        ''' on and off times, each with enable, GMT direction, hour and minute.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If objV23LunchTime Is Nothing Then
                objV23LunchTime = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With objV23LunchTime
                .IsEnable = objV20LunchTime.IsEnable
                With .OnTime
                    .Enable = objV20LunchTime.OnTime.Enable
                    .GmtDirection = objV20LunchTime.OnTime.GmtDirection
                    .Hour = objV20LunchTime.OnTime.Hour
                    .Minute = objV20LunchTime.OnTime.Minute
                End With

                With .OffTime
                    .Enable = objV20LunchTime.OffTime.Enable
                    .GmtDirection = objV20LunchTime.OffTime.GmtDirection
                    .Hour = objV20LunchTime.OffTime.Hour
                    .Minute = objV20LunchTime.OffTime.Minute
                End With
            End With

            Return objV23LunchTime

        End Function

        ''' <summary>
        ''' Password and its enable flag are copied unchanged; no re-encoding or validation is
        ''' applied.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            If objV23OverTime Is Nothing Then
                objV23OverTime = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With objV23OverTime
                .IsEnable = objV20OverTime.IsEnable
                .Password = objV20OverTime.Password
                .IsPasswordEnable = objV20OverTime.IsPasswordEnable
            End With

            Return objV23OverTime

        End Function

    End Class

End Namespace
