' Copies a V66 weekly timer admin setting into its V322 form: ConvertItem fills the top-level
' object and hands the schedule list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime take
' dest ByRef, create it when it is Nothing, write the source fields into it and return that same
' object. Callers may therefore pass an existing object to update, or Nothing to get a new one.
' The methods keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V66toV322.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Device.AdminSetting.Permanent.CWeeklyTimer) As Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches end with a fresh collection, so no entries already on dest survive,
            ' and an empty source gives an empty result. The source list must not be Nothing,
            ' because Count is read directly.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime of dest is the ByRef target, so an existing object is
            ' overwritten in place and a new one is created only when it is Nothing. The return
            ' value is assigned back either way, and OverTime follows the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' No Permission object is created here, so dest must already hold one.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim item As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim result As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


        ' Entries are copied in index order, so each position in the source matches the same
        ' position in the result. A source with 3 settings yields 3 new V322 settings.
        For i = 0 To sourceList.Count - 1
            item = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' This relies on the new item already carrying OnTime and OffTime objects, since
                ' neither is created here.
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
            result.Add(item)
        Next

        Return result
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.CLunchTime) As Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.COverTime) As Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New Device.AdminSetting.Permanent.Parameter.COverTime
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
