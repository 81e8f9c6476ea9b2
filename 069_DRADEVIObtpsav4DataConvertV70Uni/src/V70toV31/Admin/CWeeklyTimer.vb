' Converts the V70 weekly timer settings to V31. ConvertItem copies the enable flag and the fax
' and PC print permission flags directly, and builds a new per-day setting collection through
' ConvertList. It delegates the lunch-time and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Those helpers take the destination by reference and create it only when it is
' missing, so an existing V31 object is filled in place. Each on/off time is copied as enable
' flag, GMT direction, hour and minute, with no range check.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter
Imports v4_69 = DRADEVIO.bt.psa.v4.DataObjectV70
Imports v3_31 = DRADEVIO.bt.psa.v3.DataObjectV31

Namespace V70toV31.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
        ' A missing destination is created here. Because dest is ByRef, it is also handed back to
        ' the caller.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer()

        With dest
            .IsEnable = source.IsEnable

            ' Both branches install a brand-new collection, so entries already present in dest are
            ' discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current V31 sub-object is passed in so that it is updated in place when present.
            ' The returned object is assigned back, so a newly created one is kept.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into the object dest already holds, so dest must carry a
            ' Permission instance.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Int32 = 0

        Dim collection As New v3_31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim SWeeklyTimerSetting As v3_31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Entries are rebuilt field by field in source order, so setting i in the source becomes
        ' item i in the result. An empty list yields an empty collection.
        For index = 0 To sourceList.Count - 1

            SWeeklyTimerSetting = New v3_31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With SWeeklyTimerSetting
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

            collection.Add(SWeeklyTimerSetting)
        Next
        Return collection
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime()

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied unchanged, alongside its enable flags.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
