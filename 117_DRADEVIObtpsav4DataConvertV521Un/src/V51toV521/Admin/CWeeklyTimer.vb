' Converts the weekly timer admin setting from the V51 data objects into the V521 ones, field by
' field. ConvertItem fills the top-level object itself. It hands the schedule list to ConvertList
' and the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. Each converter
' that takes a ByRef dest reuses the object passed in, creates one only when it is Nothing, and
' returns that same object.
Namespace V51toV521.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Precondition: source and source.WeeklyTimerSettingList must be set, because Count is read
    ''' without a null check. The weekly list is always replaced with a new collection, while
    ''' LunchTime, OverTime and Permission are updated in the objects dest already holds.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list yields an empty new collection, the same result ConvertList
            ' gives for zero items.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing dest's current LunchTime lets ConvertLunchTime fill it in place, and
            ' assigning the return value back keeps a newly created object when there was none.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not recreated; only the two print flags are written into whatever
            ' object dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Builds a fresh collection with one new V521 setting per source entry, in the same index
    ''' order, so a three-entry source gives three entries with matching Week and on/off times.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim retCollection As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            Dim timer As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With timer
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
            retCollection.Add(timer)
        Next

        Return retCollection

    End Function

    ''' <summary>
    ''' Copies the enable flag and both time points (enable, GMT direction, hour, minute) unchanged;
    ''' hour and minute are not range-checked here.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The overtime password and its enable switch are copied as given, with no transformation.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest

    End Function

End Class

End Namespace
