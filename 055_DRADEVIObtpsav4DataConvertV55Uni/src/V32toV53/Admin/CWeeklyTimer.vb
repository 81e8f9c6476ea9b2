' Converts a V32 weekly timer setting into V53 form. ConvertItem copies the enable flag and the
' fax and PC print permissions itself. It hands the per-day schedule list to ConvertList, the
' lunch-time window to ConvertLunchTime and the overtime settings to ConvertOverTime. The schedule
' list is always rebuilt as a new collection. The lunch and overtime objects are filled in place
' when dest already has them and created otherwise.
Namespace V32toV53.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace the destination list with a new collection, so any earlier
                ' entries are dropped. An empty source yields an empty collection, never Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed ByRef, so ConvertLunchTime fills
                ' it in place or creates one when it is Nothing. The result is assigned back;
                ' OverTime on the next line follows the same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                    As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            Dim dest As New bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim sdest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' One new setting is made per source entry, keeping source order. Week and the enable
            ' flag are copied, and the on and off times each take their enable, GmtDirection, hour
            ' and minute unchanged.
            For intIndex = 0 To source.Count - 1
                sdest = New bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With sdest
                    .IsEnable = source(intIndex).IsEnable
                    .Week = source(intIndex).Week
                    With .OnTime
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
                dest.Add(sdest)
            Next

            Return dest
        End Function

        ''' <summary>
        ''' This fills dest in place, or allocates it when Nothing, by copying the enable flag and
        ''' the on and off times field by field. It writes into the OnTime and OffTime objects dest
        ''' already holds rather than replacing them.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The enable flag, password and password-enable flag are copied as-is into dest, which is
        ''' created when Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
