' Copies a V31 weekly timer admin setting into its V53 counterpart field by field, with
' ConvertItem as the entry point. ConvertItem sets the top-level flag, then hands the per-day list
' to ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime,
' writing each result back onto the destination. ConvertItem, ConvertLunchTime and ConvertOverTime
' take an optional destination, allocate one only when it is Nothing, fill it and return that same
' object, so callers may either reuse an existing V53 object or let one be built.
Namespace V31toV53.Admin
Public Class CWeeklyTimer

#Region "Convert"

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                    As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, the object allocated here reaches the caller through its own
        ' variable as well as through the return value.
        If dest Is Nothing Then
            dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list and the ConvertList path both end in a fresh collection, so the
            ' V53 list is never the source's list object. A Nothing source list throws when Count
            ' is read.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current LunchTime and OverTime objects are passed as destinations, so existing
            ' sub-objects are filled in place and are only allocated when they are Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not allocated here, so dest.Permission must already be non-Nothing
            ' when this runs.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' With a count of zero the loop body never runs and an empty collection is returned;
        ' otherwise entry i of the source becomes entry i of the result, each a newly created
        ' setting, so order is kept, for example source entry 2 lands at index 2.
        For i = 0 To sourceList.Count - 1
            dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With dest
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' OnTime and OffTime are written through With on the newly constructed setting, so
                ' both must exist as soon as the setting is created.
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

            'V53リスト追加
            destList.Add(dest)
        Next

        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                    As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                    As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
