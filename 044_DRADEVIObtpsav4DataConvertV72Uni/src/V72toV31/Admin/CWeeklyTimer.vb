' Copies a V72 weekly timer setting into the V31 model field by field. ConvertItem fills the
' top-level object and hands the per-day schedule list, the lunch break and the overtime settings
' to ConvertList, ConvertLunchTime and ConvertOverTime. Each converter with a dest parameter takes
' it ByRef, creates it when it is Nothing, fills it in place and also returns it. Callers can
' therefore pass Nothing and use either the return value or their own variable. Nested objects
' such as OnTime, OffTime and Permission are written into, never created, so they must already
' exist on the destination.
Option Strict Off
Option Explicit On

Imports V31Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V72Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device

Namespace V72toV31.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Weekly Time
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V72Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V31Device.AdminSetting.Permanent.CWeeklyTimer) As V31Device.AdminSetting.Permanent.CWeeklyTimer
        ' Because dest is ByRef, the caller's variable also receives the new instance.
        If dest Is Nothing Then
            dest = New V31Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' The settings list is replaced, not merged, so any entries already in dest are
            ' dropped; an empty source gives an empty V31 collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V31Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing dest members are passed in as the targets, so a pre-built lunch or
            ' overtime object is filled in place; if one is Nothing, the helper creates it and
            ' this assignment stores it.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest.Permission must already be non-null; only
            ' the fax and PC print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As V72Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V31Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        Dim destList As New V31Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        ' One new V31 setting is built per source entry, in index order, so positions match:
        ' source entry 3 becomes result entry 3.
        For i = 0 To sourceList.Count - 1

            Dim detItem As New V31Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            detItem.IsEnable = sourceList(i).IsEnable
            detItem.Week = sourceList(i).Week
            With detItem
                ' Each time carries an enable flag, a GMT direction, an hour and a minute, all
                ' copied without any range check.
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
            destList.Add(detItem)
        Next

        Return destList

    End Function
    Public Shared Function ConvertLunchTime(ByVal source As V72Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V31Device.AdminSetting.Permanent.Parameter.CLunchTime) As V31Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New V31Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As V72Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V31Device.AdminSetting.Permanent.Parameter.COverTime) As V31Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New V31Device.AdminSetting.Permanent.Parameter.COverTime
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
