' Converts a V71 weekly timer setting into its V60 form. ConvertItem is the entry point: it copies
' the enable flag and the print permissions, rebuilds the per-day schedule through ConvertList,
' and fills the lunch-time and overtime parts through ConvertLunchTime and ConvertOverTime. Each
' of these creates its destination when given Nothing, so a caller may pass an existing V60 object
' to be updated in place, or Nothing to get a fresh one.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V71toV60.Admin
''' <summary>
''' CWeeklyTimer
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' ConvertItem
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As OLD.Device.AdminSetting.Permanent.CWeeklyTimer) As OLD.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New OLD.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' Either branch replaces the destination's schedule list outright, so entries already
            ' in a passed-in object are dropped; an empty source list yields a new empty V60
            ' collection without a call to ConvertList.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New OLD.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime and OverTime objects are passed in, so they are
            ' reused and filled in place when present and created only when Nothing; the results
            ' are assigned back so that a newly created object is kept.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are carried over, and Permission is not created here, so
            ' it must already exist on the destination.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' ConvertList
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As OLD.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim iCnt As Integer = 0
        Dim retWeeklyTimerSettingCollection As OLD.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' A new collection is returned on every call, so the result never shares storage with the
        ' destination it is later assigned to.
        retWeeklyTimerSettingCollection = New OLD.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Entries are rebuilt in source order, each as a new V60 object, so nothing is shared with
        ' the V71 list. Hour, Minute and GmtDirection are copied as they are, with no range check
        ' or time adjustment.
        For iCnt = 0 To sourceList.Count - 1
            Dim retItemSetting As OLD.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New OLD.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With retItemSetting
                .IsEnable = sourceList(iCnt).IsEnable
                .Week = sourceList(iCnt).Week
                With .OnTime
                    .Enable = sourceList(iCnt).OnTime.Enable
                    .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
                    .Hour = sourceList(iCnt).OnTime.Hour
                    .Minute = sourceList(iCnt).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(iCnt).OffTime.Enable
                    .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
                    .Hour = sourceList(iCnt).OffTime.Hour
                    .Minute = sourceList(iCnt).OffTime.Minute
                End With
            End With
            retWeeklyTimerSettingCollection.Add(retItemSetting)
        Next

        Return retWeeklyTimerSettingCollection

    End Function

    ''' <summary>
    ''' ConvertLunchTime
    ''' </summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As OLD.Device.AdminSetting.Permanent.Parameter.CLunchTime) As OLD.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New OLD.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        ' source.OnTime and source.OffTime are read without null checks, so the V71 lunch time
        ' must carry both, and the destination must already hold both objects.
        With dest
            .IsEnable = source.IsEnable
            ' Times are copied field by field into the existing V60 OnTime and OffTime, with Hour,
            ' Minute and GmtDirection taken as they are.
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
    ''' OverTime
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As OLD.Device.AdminSetting.Permanent.Parameter.COverTime) As OLD.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New OLD.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied as stored, with no transformation
            ' between versions.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest

    End Function

End Class
End Namespace
