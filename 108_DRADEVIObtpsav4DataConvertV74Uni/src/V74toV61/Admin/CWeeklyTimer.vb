' Converts the V74 weekly timer admin setting into its V61 counterpart by copying each field
' across. ConvertItem drives the work. It fills or creates the destination, hands the per-day
' setting list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime, then copies the permission flags itself. The helpers that take dest ByRef fill
' an existing destination object when one is passed and create a new one when given Nothing. In
' both cases the caller's variable and the return value refer to the same object.
Namespace V74toV61.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Fills dest in place when it is supplied. Because dest is ByRef, a newly created object is
    ''' also written back to the caller's variable. source and its nested parts are read without any
    ''' null check, so all of them must exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
        If (dest Is Nothing) Then dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer()
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a new empty V61 collection, which replaces any list dest
            ' already held.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the property ByRef lets the helper fill the existing lunch-time object in
            ' place. Assigning the result back keeps a newly created one when the property was
            ' Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest.Permission must already be non-null before
            ' this block runs.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim destList As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' One V61 entry is built per source entry, in the same order, so a source list of 3 yields
        ' a destination of 3 with matching positions. The nested OnTime and OffTime objects must
        ' already exist on each newly constructed entry.
        For index = 0 To sourceList.Count - 1
            Dim dest As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With dest
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                With .OnTime
                    .Enable = sourceList(index).OnTime.Enable
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    .Hour = sourceList(index).OnTime.Hour
                    .Minute = sourceList(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(index).OffTime.Enable
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    .Hour = sourceList(index).OffTime.Hour
                    .Minute = sourceList(index).OffTime.Minute
                End With
            End With
            destList.Add(dest)
        Next
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
        If (dest Is Nothing) Then dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime()
        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over as is, with no transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
