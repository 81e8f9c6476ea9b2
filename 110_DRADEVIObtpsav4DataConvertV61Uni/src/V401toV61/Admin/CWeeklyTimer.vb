' Copies weekly on/off timer settings from the V401 admin data objects into their V61
' counterparts, field by field. ConvertItem is the entry point. It fills or creates the V61 timer,
' rebuilds its schedule list through ConvertList, and hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. These item converters share one pattern: dest is ByRef, a
' new V61 object is made only when dest is Nothing, and that same object is both written back to
' the caller and returned.
Namespace V401toV61.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Top-level converter for one timer. Because dest is ByRef, a caller who passes a variable
        ''' holding Nothing gets the new object in that variable as well as in the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer


            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The schedule list is always replaced with a new collection and never merged into
                ' an existing V61 list. An empty source gives an empty collection rather than
                ' Nothing.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The V61 LunchTime is passed ByRef, and since it is a property, VB writes the
                ' argument back after the call; the returned object is then assigned again. An
                ' existing child is therefore filled in place, and a missing one is created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced: the two print flags are written into the Permission
                ' object the V61 timer already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Builds a new V61 collection with one new setting per source entry, kept in the same
        ''' index order. For example, three V401 entries give three V61 entries at indexes 0 to 2.
        ''' For each entry, Enable, GmtDirection, Hour and Minute of OnTime and OffTime are written
        ''' into the sub-objects the new setting already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim cnt As Integer = 0
            Dim destList As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For cnt = 0 To sourceList.Count - 1 Step 1
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(cnt).IsEnable
                    .Week = sourceList(cnt).Week
                    With .OnTime
                        .Enable = sourceList(cnt).OnTime.Enable
                        .GmtDirection = sourceList(cnt).OnTime.GmtDirection
                        .Hour = sourceList(cnt).OnTime.Hour
                        .Minute = sourceList(cnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(cnt).OffTime.Enable
                        .GmtDirection = sourceList(cnt).OffTime.GmtDirection
                        .Hour = sourceList(cnt).OffTime.Hour
                        .Minute = sourceList(cnt).OffTime.Minute
                    End With
                End With
                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Uses the same fill-or-create pattern as ConvertItem for the lunch break: it copies
        ''' IsEnable plus the four time fields of both OnTime and OffTime.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime switch and its password settings; the password value is carried over
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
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
