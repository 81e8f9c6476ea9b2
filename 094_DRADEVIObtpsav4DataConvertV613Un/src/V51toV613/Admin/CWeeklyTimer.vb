' Converts a V51 weekly timer setting into its V613 form by copying values field by field.
' ConvertItem is the entry point. It fills a destination that the caller supplies, or one it
' creates, and hands the schedule list, lunch time and over time to ConvertList, ConvertLunchTime
' and ConvertOverTime. Each of those builds or fills its own V613 object. Source objects are only
' read; nothing here writes to them.
Imports System.Collections.Generic

Namespace V51toV613.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Because dest is ByRef, a Nothing argument is replaced by a new object that the caller also
    ''' sees, and that same object is returned. The source and its WeeklyTimerSettingList,
    ''' LunchTime, OverTime and Permission must not be Nothing, since each is read without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a fresh empty collection, and otherwise ConvertList builds
            ' a new one. In both cases any list dest already held is replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the dest property ByRef lets the helper fill the existing lunch-time object,
            ' or create one when it is Nothing. The returned object is then stored back on dest,
            ' and OverTime follows the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest must already expose a Permission object to
            ' write into.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V613 collection holding one new setting per source entry, in the same index
    ''' order, so an empty source gives an empty collection. Each entry's on and off times are
    ''' copied part by part: enable, GMT direction, hour and minute.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim list As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            Dim WeeklyTimerSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            WeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
            WeeklyTimerSetting.Week = sourceList(i).Week
            With WeeklyTimerSetting
                ' No OnTime or OffTime object is created here, so these writes go into the
                ' instances the new setting exposes.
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
            list.Add(WeeklyTimerSetting)
        Next
        Return list
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertItem: it fills dest, or a new object when dest is
    ''' Nothing, copying the enable flag and both time points. The source, its OnTime and its
    ''' OffTime must be non-null.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, the password and the password's enable flag unchanged, and creates
    ''' dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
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
