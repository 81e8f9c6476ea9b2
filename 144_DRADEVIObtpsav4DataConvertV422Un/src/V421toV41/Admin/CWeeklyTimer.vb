' Copies a weekly timer admin setting from the V421 data objects into the V41 ones, field by
' field. ConvertItem is the entry point. It fills the caller's dest, or creates one, rebuilds the
' per-day setting list through ConvertList, and hands lunch time and overtime to ConvertLunchTime
' and ConvertOverTime. All helpers are Shared and keep no state. Each one that takes a ByRef dest
' creates it when it is Nothing, assigns into it and returns that same object.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4
Namespace V421toV41.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer,
            ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As _
        DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, a newly created instance also reaches the caller's variable; an
        ' existing dest is kept and overwritten field by field.
        If (dest Is Nothing) Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            ' IsEnable
            .IsEnable = source.IsEnable

            ' List
            If (source.WeeklyTimerSettingList.Count = 0) Then
                ' Both branches replace dest's list with a new collection, so any items already in
                ' dest's list are dropped rather than merged.
                .WeeklyTimerSettingList = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing dest's current LunchTime lets ConvertLunchTime reuse that instance when it
            ' exists and create one only when it is Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest.Permission has to be non-Nothing before this
            ' block, or the assignments throw NullReferenceException.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' With an empty source Count is 0, the loop runs 0 To -1 and no items are added; otherwise
        ' items are appended in source order.
        For i = 0 To sourceList.Count - 1
            Dim destItem As New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are used as the new CWeeklyTimerSetting instance provides
                ' them; this method only copies the four time fields into each.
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
            destList.Add(destItem)
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Same create-if-Nothing pattern as ConvertItem; both the on and off times are copied whether
    ''' or not IsEnable is set.
    ''' </summary>
    Public Shared Function ConvertLunchTime(
            ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime,
            ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As _
        DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If (dest Is Nothing) Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Only these three fields are copied; the password goes across unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(
            ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime,
            ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As _
        DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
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
