' Copies a V71 weekly timer admin setting into its V74 counterpart. ConvertItem is the entry
' point: it copies the enable flag, rebuilds the timer list through ConvertList, and hands the
' lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. It passes the
' destination's existing sub-objects to those helpers, so they are filled in place when present.
' Each function that takes a ByRef dest creates a new object when dest is Nothing, writes it back
' to the caller's variable and returns that same object. Source objects and their nested parts are
' read without null checks, so they must all exist.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V71toV74.Common
Namespace V71toV74.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, the caller's variable also ends up pointing at the newly created
        ' object.
        If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable

            ' Both branches replace the destination list outright, so any entries dest already
            ' held are discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current .LunchTime is passed as dest, so an existing V74 object is reused and
            ' filled; only a Nothing one is replaced by a new instance.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into, not replaced, so dest.Permission must already exist.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With 'dest

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V74 collection with one setting per source entry, in the same order; for a list
    ''' of 3, the loop runs i = 0 to 2 and yields 3 items.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim DestList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            Dim wTimerSet As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            wTimerSet.IsEnable = sourceList(i).IsEnable
            wTimerSet.Week = sourceList(i).Week

            ' OnTime and OffTime on the new setting are filled in place, so the
            ' CWeeklyTimerSetting constructor must have created them.
            With wTimerSet
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With 'OnTime
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With 'OffTime
            End With
            DestList.Add(wTimerSet)

        Next i
        Return DestList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
        With dest
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With 'OnTime
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With 'OffTime
        End With 'dest

        Return dest
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over as the same value, with no transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With 'dest

        Return dest
    End Function

End Class
End Namespace
