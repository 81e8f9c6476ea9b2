' Converts the administrator weekly timer settings from V53 data objects into V521 ones.
' ConvertItem is the entry point: it fills or creates the destination and rebuilds the per-weekday
' list through ConvertList. It hands the lunch-break and overtime parts to ConvertLunchTime and
' ConvertOverTime, passing the destination's current sub-objects so they are filled in place when
' present. Source members are read without null checks, so a Nothing source or sub-object raises a
' NullReferenceException.
Namespace V53toV521.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so a newly created object is also written back to the caller's
            ' variable.
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            '基本設定
            With dest
                .IsEnable = source.IsEnable

                '曜日ごとの指定値
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '昼休み
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '時間外
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is kept and only its two print flags are overwritten, so its
                ' other members keep their earlier values.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns a new list with one V521 setting per source entry in the same order, so seven
        ''' source entries give seven results whose Week values line up by index.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iForCount As Integer = 0
            Dim oList As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For iForCount = 0 To sourceList.Count - 1
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList.Item(iForCount).IsEnable
                    .Week = sourceList.Item(iForCount).Week
                    ' On and off times are written member by member into the new setting's own
                    ' OnTime and OffTime objects rather than assigned across.
                    With .OnTime
                        .Enable = sourceList.Item(iForCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(iForCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(iForCount).OnTime.Hour
                        .Minute = sourceList.Item(iForCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(iForCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(iForCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(iForCount).OffTime.Hour
                        .Minute = sourceList.Item(iForCount).OffTime.Minute
                    End With
                End With
                oList.Add(dest)
            Next

            Return oList
        End Function


        ''' <summary>
        ''' Same fill-or-create pattern as ConvertItem, and the on and off times are copied member
        ''' by member.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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


        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied unchanged.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
