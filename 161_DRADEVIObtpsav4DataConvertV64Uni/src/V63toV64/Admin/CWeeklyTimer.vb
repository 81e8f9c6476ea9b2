' Copies a V63 weekly-timer admin setting into the V64 object model, field by field. ConvertItem
' is the entry point. It sets the on/off flag, builds the per-day schedule list through
' ConvertList, and fills the lunch and overtime blocks through ConvertLunchTime and
' ConvertOverTime. It then copies the two print permissions. Each helper takes its V64 target by
' reference and creates one only when given Nothing, so values are written onto the caller's
' object. Source objects and all their nested members are read directly, so each must be
' non-Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V63toV64.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' 変換項目を差込む
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so a Nothing argument is replaced by the new object in the caller's
        ' variable as well, and that same object is returned.
        If (dest Is Nothing) Then dest = New DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest

            .IsEnable = source.IsEnable

            ' An empty source list gets a fresh empty V64 collection without calling ConvertList.
            ' In both branches the destination's previous list is replaced, not merged.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is passed as the target, so an existing V64
            ' object is updated in place and is created only when it is Nothing. OverTime on the
            ' next statement follows the same pattern.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not created here, so dest.Permission must already exist. Only FaxPrint
            ' and PcPrint are written into it.
            With .Permission

                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' リストを返す
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Builds a new V64 collection with one new entry per source entry, in source order. Two
        ' source entries yield two V64 entries at indexes 0 and 1.
        Dim idx As Integer = 0
        Dim retList As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For idx = 0 To sourceList.Count - 1

            Dim addWeeklyTimerSetting As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            With addWeeklyTimerSetting

                .IsEnable = sourceList(idx).IsEnable
                .Week = sourceList(idx).Week

                ' OnTime and OffTime are written, not created, on the new V64 entry. Their Enable,
                ' GmtDirection, Hour and Minute pass through with no range check.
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

            retList.Add(addWeeklyTimerSetting)

        Next
        Return retList

    End Function

    ''' <summary>
    ''' 昼休み設定を変換
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Uses the same ByRef pattern as ConvertItem: the caller's object is filled in place, and
        ' a new one is made only for Nothing.
        If (dest Is Nothing) Then dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
    ''' 残業パスワード設定を変換
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime

        ' The password is copied as is, together with its own enable flag and the overall enable
        ' flag.
        With dest
            .IsEnable = source.IsEnable

            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function


End Class
End Namespace
