' Converts the weekly timer admin settings of a version 4.2.1 device into the version 3.1 weekly
' timer object. ConvertItem is the entry point and copies the enable flag and the print
' permissions itself. It hands the timer entry list to ConvertList, the lunch break to
' ConvertLunchTime and the overtime block to ConvertOverTime. The lunch break and overtime helpers
' take the destination's existing sub-object by reference, so they reuse it when present and
' create it only when it is Nothing. Values are copied as they are, with no range checks or
' renaming.
Namespace V421toV31.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest in place and also returns it, so callers may pass Nothing and use the result.
        ''' Because dest is ByRef, the caller's variable is set to the new object too. The
        ''' destination's other fields are written over, not merged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Both branches give dest a fresh collection, so any timer entries already in dest
                ' are dropped. A source list of Nothing would fail here on Count.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest sub-object is passed in and the result is assigned back. An
                ' existing LunchTime or OverTime is updated in place, and a missing one is created
                ' by the helper.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written field by field rather than replaced, so dest.Permission
                ' must already exist.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Builds a new v3 collection with one new entry per source entry, in the same order. For
        ''' example, entries 0..4 in the source become five entries appended at positions 0..4.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ret As New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i As Integer = 0 To sourceList.Count - 1
                Dim wt As New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With wt
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' Writes into the OnTime and OffTime objects the new setting already holds.
                    ' The hour, minute and GMT direction are not adjusted.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With

                ret.Add(wt)
            Next


            Return ret
        End Function

        ''' <summary>
        ''' Same in-place pattern as ConvertItem. Only the enable flag and the on/off times exist,
        ''' and both times are copied field for field.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password and its enable flag are copied verbatim, with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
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
