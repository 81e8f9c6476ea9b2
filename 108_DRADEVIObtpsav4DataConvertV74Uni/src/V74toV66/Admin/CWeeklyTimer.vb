' Copies a V74 weekly timer admin setting into a V66 weekly timer object. ConvertItem fills the
' destination, creating it if needed. It hands the timer list to ConvertList and the lunch and
' overtime blocks to ConvertLunchTime and ConvertOverTime, then copies two permission flags. Each
' method that takes dest ByRef creates it when it is Nothing, and the caller's variable receives
' that new object as well as the return value. ConvertList always builds a fresh collection.
Option Explicit On

Namespace V74toV66.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                   ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, a caller passing a variable set to Nothing gets the new instance
        ' back in that variable as well as in the return value.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches give dest a new collection, so any settings dest already held are
            ' dropped rather than merged. An empty source list gives an empty collection, the same
            ' result ConvertList would produce for a count of 0.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The existing .LunchTime is passed as the destination, so an existing lunch object is
            ' filled in place. When it is Nothing, a new one is created and stored back through
            ' the ByRef argument and the assignment. OverTime on the next line follows the same
            ' pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '2012.08.22 For Redmine #5695 BEGIN
            Dim iWeeklyPermission As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CPermission = .Permission

            ' Only FaxPrint and PcPrint are taken from the source permission. Any other permission
            ' fields on dest keep whatever values they already had.
            iWeeklyPermission.FaxPrint = source.Permission.FaxPrint
            iWeeklyPermission.PcPrint = source.Permission.PcPrint
            '2012.08.22 For Redmine #5695 END

        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                         As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' With a count of 0 the loop body never runs. Each source setting becomes a newly built
        ' V66 setting, appended in the same order, so index i in the source matches index i in the
        ' result.
        For i = 0 To sourceList.Count - 1
            Dim item As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            item.IsEnable = sourceList.Item(i).IsEnable
            item.Week = sourceList.Item(i).Week
            With item
                ' The fields are set on the OnTime and OffTime objects that a new
                ' CWeeklyTimerSetting already holds, so those sub-objects must exist after
                ' construction.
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
            destList.Add(item)
        Next i
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' This follows the same create-if-Nothing rule as ConvertItem. An existing lunch object is
        ' updated in place, including its OnTime and OffTime sub-objects.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                   ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied unchanged, with no checking or
            ' conversion.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function


End Class
End Namespace
