' Converts weekly timer settings from the V31 admin model to the V66 one. ConvertItem copies the
' enable flag and print permissions, replaces the weekly setting list with one built by
' ConvertList, and hands dest's existing lunch-time and overtime objects to ConvertLunchTime and
' ConvertOverTime. Those helpers, like ConvertItem itself, create their target only when it is
' Nothing and otherwise overwrite it in place.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Namespace V31toV66.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

        If IsNothing(dest) Then
            'create
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Either branch assigns a fresh collection, so any entries already in dest's list are
            ' dropped, and an empty source yields an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection

            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The helper receives the current LunchTime ByRef and its result is assigned back, so
            ' a Nothing member becomes a newly created object and an existing one is updated in
            ' place; OverTime is handled the same way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is written into directly, so dest must already hold a Permission object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest

    End Function


    ''' <summary>
    ''' Builds one new V66 setting per source entry in the same order, so index n of the result
    ''' corresponds to index n of sourceList. The OnTime and OffTime of each new setting are written
    ''' into directly, so a new CWeeklyTimerSetting must already provide them.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim intCount As Integer = 0
        Dim destList As New CWeeklyTimerSettingCollection
        Dim dest As CWeeklyTimerSetting
        For intCount = 0 To sourceList.Count - 1

            dest = New CWeeklyTimerSetting

            With dest
                .IsEnable = sourceList(intCount).IsEnable
                .Week = sourceList(intCount).Week
                With .OnTime
                    .Enable = sourceList(intCount).OnTime.Enable
                    .GmtDirection = sourceList(intCount).OnTime.GmtDirection
                    .Hour = sourceList(intCount).OnTime.Hour
                    .Minute = sourceList(intCount).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(intCount).OffTime.Enable
                    .GmtDirection = sourceList(intCount).OffTime.GmtDirection
                    .Hour = sourceList(intCount).OffTime.Hour
                    .Minute = sourceList(intCount).OffTime.Minute
                End With
            End With
            destList.Add(dest)
        Next
        Return destList
    End Function

    ''' <summary>
    ''' OnTime and OffTime each copy the enable flag, GMT direction, hour and minute unchanged, with
    ''' no range check on hour or minute; both must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        If IsNothing(dest) Then
            'create
            dest = New CLunchTime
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
    ''' Copies the overtime enable flag and password settings, carrying the password value over
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        If IsNothing(dest) Then
            'create
            dest = New COverTime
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
