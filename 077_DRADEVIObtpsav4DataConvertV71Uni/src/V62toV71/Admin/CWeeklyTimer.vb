' Converts a V62 weekly timer admin setting into its V71 form by copying values field by field.
' ConvertItem fills or creates the V71 object and builds its schedule list through ConvertList. It
' hands the lunch-time and over-time parts to ConvertLunchTime and ConvertOverTime, passing the
' V71 sub-objects it already holds so those are filled in place when present. Each ByRef helper
' follows the same pattern: a Nothing destination is replaced by a new instance, and that same
' object is returned.
Namespace V62toV71.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is ByRef, so when the caller passes Nothing, its own variable also ends up pointing at
    ''' the new object as well as receiving it as the return value. Fields of a supplied dest that
    ''' are not assigned below keep their values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With DirectCast(dest, v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer)
            .IsEnable = source.IsEnable
            ' Both branches give the V71 object a newly built collection, so schedule entries
            ' already on a reused dest are replaced rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current V71 property is passed ByRef, so VB writes the helper's result back into
            ' it; assigning the return value then stores the same object again.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not recreated here, so the V71 object must already hold a Permission
            ' instance for these two assignments.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Produces one new V71 entry per source entry, in the same order; for example, seven entries
    ''' in give seven entries out at indexes 0 to 6.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For i = 0 To sourceList.Count - 1
            Dim lltmp As New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                lltmp.IsEnable = sourceList(i).IsEnable
                lltmp.Week = sourceList(i).Week
                With lltmp
                    ' OnTime and OffTime are written into the instances the new setting already
                    ' holds rather than replaced. Enable flag, GMT direction, hour and minute are
                    ' copied unchanged.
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

                destList.Add(lltmp)

        Next
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With DirectCast(dest, v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime)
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
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With DirectCast(dest, v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime)
            .IsEnable = source.IsEnable
            ' The password is carried over exactly as stored in the V62 object, with no
            ' conversion.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
