' Copies a weekly timer admin setting from one CWeeklyTimer object into another of the same type,
' one sub-object at a time. ConvertItem is the entry point. It fills or creates the destination,
' hands the per-day list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime, and stores each result back on the destination. The per-day list always ends up
' in a newly built collection. The lunch and overtime parts reuse the destination's existing
' objects when present, and the permission flags are written into the Permission object the
' destination already holds.
Imports DRADEVIO.BulkFunctionConvert.Common
Imports DRADEVIO.BulkFunctionConvert.BulkSettingConverter.Common

Namespace V52toV401.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing the new object is also written back to the
    ''' caller's variable, and that same object is returned. source and its WeeklyTimerSettingList
    ''' must be non-null, because Count is read without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' Both branches give dest a collection it does not share with source. An empty source
            ' yields a fresh empty collection, which is the same result ConvertList would give,
            ' since its loop runs zero times when Count is 0.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime of dest is passed in so its object is reused when present.
            ' ConvertLunchTime creates one only when it is Nothing, and the returned object is
            ' assigned back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only FaxPrint and PcPrint are copied, into the Permission object dest already holds.
            ' No new Permission is created here, so it must be non-null.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection of new setting objects in source order, so editing the result never
    ''' touches the source entries. For example, a source of 7 entries yields 7 new entries at
    ''' indexes 0 to 6.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim cnt As Integer = 0
        Dim dest As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim loData As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For cnt = 0 To sourceList.Count - 1
            loData = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With loData
                .IsEnable = sourceList.Item(cnt).IsEnable
                .Week = sourceList.Item(cnt).Week

                ' OnTime and OffTime are filled in place on the freshly constructed setting, so
                ' this relies on those sub-objects existing after construction.
                With .OnTime
                    .Enable = sourceList.Item(cnt).OnTime.Enable
                    .GmtDirection = sourceList.Item(cnt).OnTime.GmtDirection
                    .Hour = sourceList.Item(cnt).OnTime.Hour
                    .Minute = sourceList.Item(cnt).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(cnt).OffTime.Enable
                    .GmtDirection = sourceList.Item(cnt).OffTime.GmtDirection
                    .Hour = sourceList.Item(cnt).OffTime.Hour
                    .Minute = sourceList.Item(cnt).OffTime.Minute
                End With
            End With

            dest.Add(loData)
        Next

        Return dest
    End Function
    ''' <summary>
    ''' Follows the same reuse-or-create pattern as ConvertItem: dest is filled in place and
    ''' returned, with IsEnable and the four OnTime and OffTime fields copied.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, the password and the password-enable flag unchanged into dest,
    ''' creating dest first when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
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
