' Copies a V72 weekly timer admin setting into its V63 counterpart, field by field. ConvertItem is
' the entry point. It reuses or creates the destination, then hands the schedule list, lunch time
' and overtime to ConvertList, ConvertLunchTime and ConvertOverTime. The lunch and overtime
' helpers use the same reuse-or-create pattern, so a destination that already holds those
' sub-objects is updated in place rather than replaced.
Namespace V72toV63.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) _
    As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, a timer created here is also seen through the caller's variable,
        ' and that same object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' The destination list is always replaced by a new collection, never merged with what
            ' dest held; an empty source gives an empty collection, as ConvertList would for zero
            ' entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current .LunchTime is passed in as the target, so an existing V63 lunch object
            ' is filled in place, while a Nothing one is replaced by a new object and written
            ' back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only the fax and PC print permissions are copied; any other Permission members of
            ' dest keep their current values.
            .Permission.FaxPrint = source.Permission.FaxPrint

            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim dlist As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Entries are appended in source order, so index n of the result matches index n of the
        ' source; a three-entry source gives a three-entry list.
        For index = 0 To sourceList.Count - 1 Step 1
            Dim dest As New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            dest.IsEnable = sourceList(index).IsEnable

            dest.Week = sourceList(index).Week
            ' On and off times are copied member by member (enable, GMT direction, hour, minute)
            ' into the new setting's own time objects.
            With dest.OnTime
                .Enable = sourceList(index).OnTime.Enable
                .GmtDirection = sourceList(index).OnTime.GmtDirection
                .Hour = sourceList(index).OnTime.Hour
                .Minute = sourceList(index).OnTime.Minute
            End With
            With dest.OffTime
                .Enable = sourceList(index).OffTime.Enable
                .GmtDirection = sourceList(index).OffTime.GmtDirection
                .Hour = sourceList(index).OffTime.Hour
                .Minute = sourceList(index).OffTime.Minute
            End With
            dlist.Add(dest)
        Next
        Return dlist
    End Function

    Public Shared Function ConvertLunchTime(ByVal Source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
    As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = Source.IsEnable
            With .OnTime
                .Enable = Source.OnTime.Enable
                .GmtDirection = Source.OnTime.GmtDirection
                .Hour = Source.OnTime.Hour
                .Minute = Source.OnTime.Minute
            End With
            With .OffTime
                .Enable = Source.OffTime.Enable
                .GmtDirection = Source.OffTime.GmtDirection
                .Hour = Source.OffTime.Hour
                .Minute = Source.OffTime.Minute
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertOverTime(ByVal Source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) _
    As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = Source.IsEnable
            ' The password is copied as given, next to its own enable flag.
            .Password = Source.Password
            .IsPasswordEnable = Source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
