' Copies a V60 weekly timer admin setting into the V69 object model, field by field, with no value
' changed on the way. ConvertItem fills or creates the destination. It hands the schedule list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. Each of
' those helpers fills the sub-object already on the destination, or creates one when it is
' Nothing. The V60 source is only read.
Namespace V60toV69.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing, the new instance is written back to
        ''' the caller's variable as well as returned. source and its LunchTime, OverTime and
        ''' Permission parts must not be Nothing, since all are read.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty collection, and otherwise ConvertList
                ' builds a new one. Either way, any list the destination already held is replaced,
                ' not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime and OverTime go in so that an existing
                ' sub-object is filled in place. Only when it is Nothing does the helper create
                ' one, and the returned object is stored back in both cases.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is never created here, so the destination must already hold a
                ' Permission instance.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _Index As Integer = 0
            Dim destList As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Source order is kept, so entry k of the V60 list becomes entry k of the result. With
            ' Count 0 the upper bound is -1, the body never runs, and an empty collection is
            ' returned.
            For _Index = 0 To sourceList.Count - 1
                ' A new V69 setting is made for each entry. Its OnTime and OffTime sub-objects are
                ' filled in place, so the setting must create them when it is constructed.
                Dim setting As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With setting
                    .IsEnable = sourceList(_Index).IsEnable
                    .Week = sourceList(_Index).Week
                    With .OnTime
                        .Enable = sourceList(_Index).OnTime.Enable
                        .GmtDirection = sourceList(_Index).OnTime.GmtDirection
                        .Hour = sourceList(_Index).OnTime.Hour
                        .Minute = sourceList(_Index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(_Index).OffTime.Enable
                        .GmtDirection = sourceList(_Index).OffTime.GmtDirection
                        .Hour = sourceList(_Index).OffTime.Hour
                        .Minute = sourceList(_Index).OffTime.Minute
                    End With
                End With
                destList.Add(setting)
            Next
            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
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
