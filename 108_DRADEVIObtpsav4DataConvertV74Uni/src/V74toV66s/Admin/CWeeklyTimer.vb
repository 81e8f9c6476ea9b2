' Converts a V74 weekly timer admin setting into its V66s form. ConvertItem is the entry point. It
' fills an existing destination or creates a new one, hands the schedule list to ConvertList, and
' hands the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. It passes the
' destination's current sub-objects so they are filled in place when they exist. Every helper
' copies fields one for one without changing values, and the ByRef dest parameters let a caller
' that passes Nothing get the new object both in its own variable and as the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV66s

Namespace V74toV66s.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer,
                                              ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer
                                              ) As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Because dest is ByRef, the object created here also replaces the caller's Nothing
        ' variable.
        If dest Is Nothing Then
            dest = New DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty source list gets a fresh empty collection. In both branches, any list
            ' already on dest is replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' When a property is passed ByRef, VB copies it in and writes it back after the call.
            ' The returned object is then assigned again, so a LunchTime that was Nothing ends up
            ' as a new object.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is filled in on the object dest already holds; it is not replaced.
            With .Permission
                'Permission.FaxPrintはV71以降で追加された項目
                .FaxPrint = source.Permission.FaxPrint

                'V4.2
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function


    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                                       ) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim Index As Integer = 0
        Dim destList As New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Each source entry becomes a new V66s item in the same order. A source Count of 0 skips
        ' the loop and returns an empty collection.
        For Index = 0 To sourceList.Count - 1
            Dim item As New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            item.IsEnable = sourceList(Index).IsEnable
            item.Week = sourceList(Index).Week
            With item
                With .OnTime
                    .Enable = sourceList(Index).OnTime.Enable
                    .GmtDirection = sourceList(Index).OnTime.GmtDirection
                    .Hour = sourceList(Index).OnTime.Hour
                    .Minute = sourceList(Index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(Index).OffTime.Enable
                    .GmtDirection = sourceList(Index).OffTime.GmtDirection
                    .Hour = sourceList(Index).OffTime.Hour
                    .Minute = sourceList(Index).OffTime.Minute
                End With
            End With
            destList.Add(item)
        Next

        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                            ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime
                                            ) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime,
                                           ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime
                                           ) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The overtime password is copied as given, with no transformation.
        If dest Is Nothing Then
            dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime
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
