' Converts V40 weekly timer settings to V612. ConvertItem copies the enable flag and the print
' permissions itself. It hands the per-day settings to ConvertList, the lunch time settings to
' ConvertLunchTime and the over-time settings to ConvertOverTime. ConvertList always builds a
' fresh collection. ConvertLunchTime and ConvertOverTime fill the object already on dest when
' there is one and create one only when it is Nothing.
Namespace V40toV612.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert WeeklyTimer
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>dest</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer _
                                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A Nothing dest is replaced by a new object. Because dest is ByRef, the caller's
            ' variable receives it as well.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest

                .IsEnable = source.IsEnable

                ' Both branches replace the whole list, so any settings already on dest are
                ' discarded. The empty branch gives the same empty result ConvertList would give
                ' for an empty source.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    dest.WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed ByRef and the result assigned back. An existing
                ' object is therefore filled in place, and a Nothing one is replaced by the object
                ' ConvertLunchTime creates; OverTime below works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into rather than replaced, so it must already exist on
                ' dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint

                End With


            End With

            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <returns>dest</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim nwk As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Builds one new V612 setting per source entry, in the same order. The enable flag,
            ' Week, and the enable flag, GMT direction, hour and minute of both OnTime and OffTime
            ' are copied unchanged.
            For i = 0 To source.Count - 1
                nwk = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With nwk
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
                dest.Add(nwk)

            Next

            Return dest
        End Function

        ''' <summary>
        ''' Convert LunchTime
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>dest</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Like ConvertItem, creates dest only when it is Nothing and returns that same object.
            ' The OnTime and OffTime objects on dest are written into, so they must already exist.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Convert OverTime
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>dest</returns>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The password and its enable flag are assigned straight from source with no
            ' conversion. A Nothing dest is handled as in the other methods.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest

                .IsEnable = source.IsEnable

                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest
        End Function
    End Class
End Namespace
