' Copies the V66 weekly-timer admin setting into its V62 counterpart, value by value. ConvertItem
' is the entry point. It fills or creates the V62 object and builds a fresh setting list through
' ConvertList. It hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime,
' passing the destination's current sub-objects so they are filled in place when present. Each
' helper creates its target when it is Nothing, copies the values and returns that same target.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter

Namespace V66toV62.Admin

Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, a newly created object also reaches the caller's variable, and
        ' the same object is returned.
        If dest Is Nothing Then dest = New DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            'IsEnable
            .IsEnable = source.IsEnable
            'WeeklyTimerSettingList
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                ' The destination's previous list is replaced, not merged.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            'LunchTime
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            'OverTime
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            'Permission
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V62 collection with one item per source entry, in source order. The On and Off
    ''' times are copied value by value into the OnTime and OffTime objects each new item carries;
    ''' no references are shared with the source.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim rtlist As New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim idx As Integer = 0
        Dim item As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For idx = 0 To sourceList.Count - 1
            item = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(idx).IsEnable
                .Week = sourceList(idx).Week
                'OnTime
                With .OnTime
                    .Enable = sourceList(idx).OnTime.Enable
                    .GmtDirection = sourceList(idx).OnTime.GmtDirection
                    .Hour = sourceList(idx).OnTime.Hour
                    .Minute = sourceList(idx).OnTime.Minute
                End With
                'OffTime
                With .OffTime
                    .Enable = sourceList(idx).OffTime.Enable
                    .GmtDirection = sourceList(idx).OffTime.GmtDirection
                    .Hour = sourceList(idx).OffTime.Hour
                    .Minute = sourceList(idx).OffTime.Minute
                End With
            End With
            rtlist.Add(item)
        Next
        Return rtlist
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same reuse-or-create rule as ConvertItem. Hour and Minute are copied as given, with no
        ' range check.
        If dest Is Nothing Then dest = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
        With dest
            .IsEnable = source.IsEnable
            'OnTime
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            'OffTime
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With
        Return dest
    End Function
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Only the enable flag, the password and its enable flag are carried over.
        If dest Is Nothing Then dest = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
