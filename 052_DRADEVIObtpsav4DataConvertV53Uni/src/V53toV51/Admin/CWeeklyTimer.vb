' Converts a weekly on/off schedule from the V53 data objects into the V51 ones, copying every
' value unchanged. ConvertItem is the entry point: it fills the V51 object the caller passes in,
' or creates one. It delegates the per-day list to ConvertList and the lunch and overtime parts to
' ConvertLunchTime and ConvertOverTime. The helpers reuse a destination object when given one and
' create it when it is Nothing. Only the per-day list is always rebuilt.
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV51.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Because dest is ByRef, a Nothing passed in is replaced by the new object in the caller's
    ''' variable as well as being returned. The source and its WeeklyTimerSettingList, LunchTime,
    ''' OverTime and Permission are read without checks, so none of them may be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V51.Device.AdminSetting.Permanent.CWeeklyTimer) As V51.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New V51.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches discard the list dest held before; entries are never merged into an
            ' existing V51 list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the dest property ByRef makes VB copy it in and back out, so an existing
            ' LunchTime object is refilled in place and a missing one is created by the helper.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not replaced: its two flags are written into the object dest already
            ' holds, so that object must exist.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V51 collection with one entry per source entry, in the same order; three source
    ''' settings give three entries, indexed 0 to 2. Hour and Minute are copied without range
    ''' checks, and each new setting's OnTime and OffTime objects are filled in place.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim col As New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For iIndex As Integer = 0 To sourceList.Count - 1
            Dim info As New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With info
                .IsEnable = sourceList(iIndex).IsEnable
                .Week = sourceList(iIndex).Week
                With .OnTime
                    .Enable = sourceList(iIndex).OnTime.Enable
                    .GmtDirection = sourceList(iIndex).OnTime.GmtDirection
                    .Hour = sourceList(iIndex).OnTime.Hour
                    .Minute = sourceList(iIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(iIndex).OffTime.Enable
                    .GmtDirection = sourceList(iIndex).OffTime.GmtDirection
                    .Hour = sourceList(iIndex).OffTime.Hour
                    .Minute = sourceList(iIndex).OffTime.Minute
                End With
            End With
            col.Add(info)
        Next
        Return col
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V51.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New V51.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As V53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V51.Device.AdminSetting.Permanent.Parameter.COverTime) As V51.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New V51.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over exactly as the source stores it.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
