' Copies a weekly timer setting from one object of the DataObjectV521 model into another of the
' same type, building a new destination when none is given. ConvertItem drives the copy: it
' rebuilds the per-day schedule list through ConvertList, hands the lunch-time and overtime
' sub-objects to ConvertLunchTime and ConvertOverTime, and writes the permission flags into the
' destination's own Permission object. Each Convert method takes dest ByRef, so a caller passing a
' Nothing variable gets the new instance back both in that variable and as the return value.
Namespace V52toV345.Admin

Public Class CWeeklyTimer
    ''' <summary>
    ''' バージョンアップ試験未実施項目です。
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        ' An existing destination is written over in place; any field not assigned below keeps the
        ' value it already held.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The list is always replaced, never merged: an empty source gives a fresh empty
            ' collection, and ConvertList would give the same result, since its loop runs 0 To -1
            ' and adds nothing.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The destination's current LunchTime is passed as dest, so that object is reused and
            ' filled; when it is Nothing, ConvertLunchTime creates one, and the assignment stores
            ' whatever it returns.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Unlike the list, Permission is not replaced: only its two print flags are set on the
            ' object dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' バージョンアップ試験未実施項目です。
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        ' A new collection is filled with new setting objects in source order, so the result
        ' shares no item with sourceList; three source entries give three copies at indexes 0 to
        ' 2.
        Dim targetListItem As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For i = 0 To sourceList.Count - 1
            Dim sourceItem As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With sourceItem
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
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
            targetListItem.Add(sourceItem)
        Next i
        Return targetListItem
    End Function


    ''' <summary>
    ''' バージョンアップ試験未実施項目です。
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same in-place pattern as ConvertItem: OnTime and OffTime of the destination are filled
        ' field by field, not replaced.
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' バージョンアップ試験未実施項目です。
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' The password and its enable flag are copied as they stand, with no change of form.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class

End Namespace
