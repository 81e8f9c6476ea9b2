' Converts a V71 weekly power timer setting into its V65 form, copying each value unchanged.
' ConvertItem fills the caller's destination, creating it when it is Nothing, and passes the
' sub-objects to ConvertList, ConvertLunchTime and ConvertOverTime. ConvertLunchTime and
' ConvertOverTime follow the same reuse-or-create pattern. ConvertList always builds a new
' collection, so the schedule list is replaced, while the other values go into the destination's
' existing sub-objects.
Namespace V71toV65.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Because dest is ByRef, a destination created here also reaches the caller's variable, as
    ''' well as being returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then dest = New DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gives a new empty collection, and ConvertList would give the
            ' same, so any list already on dest is discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the existing LunchTime lets it be filled in place; assigning the result back
            ' keeps a sub-object that was created because the value was Nothing.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds one new V65 entry per source entry in the same order, so a three-entry source gives a
    ''' three-entry result; hours and minutes are copied without range checks.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            Dim dest As New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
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
            destList.Add(dest)
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Copies the enable flag and the on and off times unchanged, each with its GMT direction, hour
    ''' and minute.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The password is copied as stored, together with the flag saying whether it is enabled.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then dest = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
