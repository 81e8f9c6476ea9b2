' Converts the weekly on/off timer admin setting from V40 to V55. ConvertItem copies the top-level
' enable flag and Permission and replaces the weekly settings list through ConvertList. It fills
' the lunch-time and over-time groups through ConvertLunchTime and ConvertOverTime. Like
' ConvertItem, those two helpers write into the given V55 object or create one when it is Nothing,
' so a reused destination keeps the same objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Namespace V40toV55.Admin
Public Class CWeeklyTimer
    '    CWeeklyTimer
    '    CWeeklyTimer.IsEnable
    '    CWeeklyTimer.LunchTime
    '       CWeeklyTimer.LunchTime.IsEnable
    '       CWeeklyTimer.LunchTime.OffTime
    '       CWeeklyTimer.LunchTime.OffTime.Enable
    '       CWeeklyTimer.LunchTime.OffTime.Hour
    '       CWeeklyTimer.LunchTime.OffTime.Minute
    '       CWeeklyTimer.LunchTime.OnTime
    '       CWeeklyTimer.LunchTime.OnTime.Enable
    '       CWeeklyTimer.LunchTime.OnTime.Hour
    '       CWeeklyTimer.LunchTime.OnTime.Minute
    '    CWeeklyTimer.OverTime
    '       CWeeklyTimer.OverTime.IsEnable
    '       CWeeklyTimer.OverTime.Password
    '       CWeeklyTimer.OverTime.IsPasswordEnable
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) _
    As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so the new object reaches the caller's variable as well as the return
        ' value.
        If (dest Is Nothing) Then
            dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            'CWeeklyTimer.IsEnable
            .IsEnable = source.IsEnable
            'CWeeklyTimer.WeeklyTimerSettingList

            If source.WeeklyTimerSettingList.Count = 0 Then
                ' Both branches leave a newly built collection, so earlier weekly settings on dest
                ' are always dropped. An empty source yields an empty list, not Nothing.
                .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            'CWeeklyTimer.LunchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            'CWeeklyTimer.OverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' LunchTime and OverTime above are given dest's current objects, filled in place or
            ' created, and then assigned back. Permission is written in place and must already
            ' exist on dest, and only FaxPrint and PcPrint are copied.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection holding one new V55 setting per source entry, in source order. Week
    ''' and the times are copied without validation, so duplicate or missing weekdays pass through
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim Index As Integer = 0
        Dim ret As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim setting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For Index = 0 To source.Count - 1
            ' A new setting object per entry keeps the entries from sharing one instance.
            setting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With setting
                .IsEnable = source(Index).IsEnable
                .Week = source(Index).Week
                With .OnTime
                    .Enable = source(Index).OnTime.Enable
                    ' GmtDirection is copied together with Hour and Minute, so each time keeps the
                    ' offset direction it was stored with.
                    .GmtDirection = source(Index).OnTime.GmtDirection
                    .Hour = source(Index).OnTime.Hour
                    .Minute = source(Index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = source(Index).OffTime.Enable
                    .GmtDirection = source(Index).OffTime.GmtDirection
                    .Hour = source(Index).OffTime.Hour
                    .Minute = source(Index).OffTime.Minute
                End With
            End With
            ret.Add(setting)
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Copies the lunch break flag and its on and off times into dest, creating dest when it is
    ''' Nothing. OnTime and OffTime are written in place, so they must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
    As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If (dest Is Nothing) Then
            dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the over-time enable flag, the password and the password-enable flag. The password is
    ''' copied as stored even when IsPasswordEnable is false, and dest is created when it is
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) _
    As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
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
