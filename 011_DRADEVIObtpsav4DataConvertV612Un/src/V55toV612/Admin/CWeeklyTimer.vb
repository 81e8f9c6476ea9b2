' Copies a V55 weekly timer settings object into its V612 counterpart. ConvertItem is the entry
' point: it fills or creates the destination, then hands the per-day setting list to ConvertList
' and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Those two follow the
' same create-if-Nothing-then-copy pattern. No state is kept between calls, and each value is
' copied field by field by name, with no range checks or translation.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting


Namespace V55toV612.Admin

    ''' <summary>
    ''' Weekly Timer
    ''' </summary>
    Public Class CWeeklyTimer
#Region "FUNCTION"

        ''' <summary>
        ''' Convert Device data V55 to V612
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a caller that passes Nothing gets the newly created object
            ' back through the argument as well as through the return value.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches end with a new collection, so any entries dest already held are
                ' discarded; an empty source simply skips the loop. Source.WeeklyTimerSettingList
                ' must not be Nothing, since Count is read on it.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the .LunchTime property ByRef copies it into a temporary and writes it
                ' back after the call, and the return value is then assigned again, so the same
                ' object ends up in dest either way; when dest had no lunch time, the one created
                ' by ConvertLunchTime is kept.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced: the two print flags are written into whatever
                ' Permission object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert Device data V55 to V612
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest1 As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Entries are converted in order, so the setting at index i of the source lands at
            ' position i of the result.
            For i = 0 To sourceList.Count - 1
                dest1 = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest1
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    ' The on and off times are written into the OnTime and OffTime objects the new
                    ' setting already holds, not replaced by new ones.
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
                dest.Add(dest1)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Convert Device data V55 to V612
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                 ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Convert Device data V55 to V612
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                  ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as stored, with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function

#End Region

    End Class
End Namespace
