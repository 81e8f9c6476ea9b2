' Converts the V34 weekly timer settings to V72. ConvertItem copies the enable flag and
' permissions itself. It delegates the per-day setting list to ConvertList, the lunch-time block
' to ConvertLunchTime and the overtime block to ConvertOverTime. Each of these copies fields one
' to one into a new or supplied V72 object.
Namespace V34toV72.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert data from v34 to v72 (admin only display and editable)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                     ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Only a Nothing destination is replaced; otherwise the caller's object is updated in
            ' place.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The setting list is always replaced by a new collection and never merged with
                ' what dest held, so an empty source list yields an empty collection rather than
                ' Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime and OverTime are passed in, so they are
                ' updated in place when present or created when Nothing; the returned object is
                ' assigned back in both cases.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    ' Permission is not recreated, so it must already exist on the destination.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert data from v34 to v72 in collection (admin only display and editable)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim Index As Integer = 0
            Dim dest As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            For Index = 0 To source.Count - 1
                ' Each source entry gets its own new V72 setting, so the result has the same count
                ' and order as the source.
                Dim cWeeklyTimerSetting As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                cWeeklyTimerSetting.IsEnable = source(Index).IsEnable
                cWeeklyTimerSetting.Week = source(Index).Week

                With cWeeklyTimerSetting
                    ' On and off times are copied field by field, including GmtDirection, with no
                    ' adjustment of Hour or Minute.
                    With .OnTime
                        .Enable = source(Index).OnTime.Enable
                        .GmtDirection = source(Index).OnTime.GmtDirection
                        .Hour = source(Index).OnTime.Hour
                        .Minute = source(Index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(Index).OffTime.Enable
                        .GmtDirection = source(Index).OffTime.GmtDirection
                        .Hour = source(Index).OffTime.Hour
                        .Minute = source(Index).OffTime.Minute
                    End With
                End With
                dest.Add(cWeeklyTimerSetting)
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Convert data from v34 to v72 (admin only display and editable)
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                 ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' As in ConvertItem, a Nothing destination is replaced by a new object that also
            ' reaches the caller through the ByRef argument; OnTime and OffTime are written into
            ' the destination's existing sub-objects.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Convert data from v34 to v72 (admin only display and editable)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
          ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same pattern as ConvertLunchTime: a new object only when dest is Nothing, otherwise
            ' the caller's object is overwritten.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The overtime password is copied unchanged, separately from its enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
