' Converts a V74 weekly-timer admin setting into its V511s counterpart, field by field.
' ConvertItem fills either a destination the caller supplies or a new one. It hands the per-day
' schedule to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime, which create their target when it is Nothing and then copy into it. No value is
' transformed along the way; only the object types change, so each V511s shape must hold the same
' members as its V74 source.
Imports System.Linq
Namespace V74toV511s.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is ByRef, so a caller that passes Nothing gets the new object back both through the
    ''' argument and as the return value. The source, its settings list and its Permission must be
    ''' non-Nothing, and dest must already have a Permission object, or the With blocks throw.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list still gets a fresh empty collection, so whatever list dest held
            ' before is replaced in every case.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Because the .LunchTime property is passed ByRef, VB copies it in and writes it back
            ' after the call, so a Nothing property is replaced by the object the helper creates.
            ' The assignment then stores that same object again.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new element per source entry, in the same order; three V74
    ''' settings become three V511s settings at indices 0 to 2. Each new CWeeklyTimerSetting must
    ''' construct its own OnTime and OffTime, because the loop only sets their members.
    ''' </summary>
    Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim result As New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For index = 0 To sourceList.Count - 1 Step 1
            Dim dest As New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            dest.IsEnable = sourceList(index).IsEnable
            dest.Week = sourceList(index).Week
            With dest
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
            result.Add(dest)
        Next

        Return result
    End Function

    ''' <summary>
    ''' Copies the enable flag and both on and off clock times onto an existing or newly created
    ''' lunch-time object. Hours and minutes pass through unchanged, with no range checks.
    ''' </summary>
    Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' Copies the overtime flag, the password and the password switch unchanged onto an existing or
    ''' newly created object.
    ''' </summary>
    Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime()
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
