' Copies a V65 weekly-timer admin setting into the V50 object model, field by field and with no
' value changes. ConvertItem is the entry point: it copies the top-level flags, builds the
' schedule list through ConvertList, and hands the lunch-time and over-time parts to
' ConvertLunchTime and ConvertOverTime. Each converter with a ByRef dest creates the V50 object
' when dest is Nothing, otherwise fills the caller's existing object in place, and returns that
' same object.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting

Namespace V65toV50.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' The source and its WeeklyTimerSettingList, LunchTime, OverTime and Permission are read
    ''' directly, so all must be non-Nothing; dest is ByRef, so a newly created object also replaces
    ''' the caller's Nothing variable.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' Either branch replaces whatever list dest held before, so entries are never merged;
            ' an empty source yields a fresh empty V50 collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If


            ' Passing the property ByRef lets VB copy the current LunchTime in and write any new
            ' object back, so an existing object is filled in place and a Nothing one is replaced.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)


            ' Permission is not recreated; only its two print flags are written onto the object
            ' dest already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Always returns a new collection with one new V50 entry per source entry, in the same order;
    ''' for example, seven source days give seven entries at indexes 0 to 6.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim rtn As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim obj As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            obj = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With obj
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' On and off times are written into the sub-objects the new entry already holds,
                ' copying direction, hour and minute unchanged with no range check.
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With
            rtn.Add(obj)
        Next

        Return rtn
    End Function


    ''' <summary>
    ''' Copies the enable flag and both on and off times as they are, so for example 12:00 to 13:00
    ''' stays 12:00 to 13:00.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The password and its enable flag are copied verbatim together with IsEnable.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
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
