' Copies a weekly timer setup from the old layout into the new one, field by field. ConvertItem
' fills or creates the destination, then passes the per-day list to ConvertList and the lunch and
' overtime parts to ConvertLunchTime and ConvertOverTime. Each helper follows the same rule: it
' fills the object the caller passes, creates one only when that object is Nothing, and returns
' it. Hours, minutes and GMT directions are copied unchanged, with no range check or conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V41toV54.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
         ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A caller may pass Nothing to get a new timer, or an existing timer to update it. Because
        ' dest is ByRef, the caller's variable also ends up holding the returned object.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a fresh empty collection instead of a ConvertList call, so
            ' the destination's previous list is replaced in both branches. Count is read first,
            ' so source.WeeklyTimerSettingList must not be Nothing.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime is passed ByRef, so when it is Nothing the helper's new object
            ' comes back both through the parameter and as the return value; OverTime on the next
            ' line works the same way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the two print permissions are copied, into the Permission object the
            ' destination already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim idx As Integer = 0
        Dim result As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim param As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' Entries keep their source order. For a source of three settings the loop runs with idx
        ' 0, 1 and 2 and adds three new settings.
        For idx = 0 To sourceList.Count - 1
            param = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With param
                .IsEnable = sourceList(idx).IsEnable
                .Week = sourceList(idx).Week
                ' The on and off times are written into the sub-objects the new setting already
                ' has, rather than replaced.
                With .OnTime
                    .Enable = sourceList(idx).OnTime.Enable
                    .GmtDirection = sourceList(idx).OnTime.GmtDirection
                    .Hour = sourceList(idx).OnTime.Hour
                    .Minute = sourceList(idx).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(idx).OffTime.Enable
                    .GmtDirection = sourceList(idx).OffTime.GmtDirection
                    .Hour = sourceList(idx).OffTime.Hour
                    .Minute = sourceList(idx).OffTime.Minute
                End With
            End With

            result.Add(param)
        Next
        Return result
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
          ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over unchanged, alongside its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
