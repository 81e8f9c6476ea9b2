' Converts a weekly timer configuration from the V31 data objects to the V53 ones, copying every
' value unchanged. ConvertItem is the entry point. It fills the top-level object itself and hands
' the schedule list to ConvertList, and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. The three methods that take dest ByRef work the same way: they create dest when
' it is Nothing, so the caller's variable also receives the new object, overwrite its fields from
' source, and return that same object.
Option Explicit On
Option Strict On

Namespace V31toV53.Admin
    Public Class CWeeklyTimer
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a fresh empty V53 collection. In both branches any
                ' list already on dest is replaced, never merged. source.WeeklyTimerSettingList
                ' must not be Nothing, or reading Count throws.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing a property ByRef makes VB copy it in and write it back after the call.
                ' An existing LunchTime object is therefore filled in place, and a Nothing one is
                ' replaced by a new instance. The return value is then assigned to the same
                ' property; OverTime follows the same path.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not recreated. The two flags are written into the object
                ' dest.Permission already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Overloads Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim dest As New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each source entry becomes a new V53 setting, appended in the same order, so 3 source
            ' entries give indices 0, 1 and 2 in the result. Hours and minutes are copied without
            ' range checks or GMT adjustment.
            For i = 0 To sourceList.Count - 1
                Dim wtsS As New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With wtsS
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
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
                dest.Add(wtsS)
            Next
            Return dest
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                           ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Overloads Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                          ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over exactly as stored, with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
