' Copies a V74 weekly-timer admin setting into a V55 object of the same shape, field by field.
' ConvertItem is the entry point: it fills or creates the destination, then hands the per-day
' schedule list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. Each of those two helpers gets the destination's current sub-object, so it is
' updated in place. The three helpers share no state and can also be called on their own.
Namespace V74toV55.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is passed ByRef, so an object created here also reaches a caller that passed a
        ' variable; the same object is returned.
        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer()

        With dest
            .IsEnable = source.IsEnable
            ' Both branches produce a new collection, so whatever list dest held is replaced,
            ' never merged; an empty source gives an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing .LunchTime lets the helper fill the existing object, or create one when it
            ' is Nothing; the result is then written back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest.Permission must already exist.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim returnItem = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' Builds one new V55 entry per source entry, in the same order; a source of three days
        ' gives three entries, and a count of zero runs no iterations.
        For i = 0 To sourceList.Count - 1
            Dim tmp = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            tmp.IsEnable = sourceList(i).IsEnable
            tmp.Week = sourceList(i).Week
            ' OnTime and OffTime of the new entry are written without being created, so the V55
            ' constructor must provide them.
            With tmp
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
            returnItem.Add(tmp)
        Next
        Return returnItem
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime,
                                           ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime()

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as is, with no change of form.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
