' Converts a V74 weekly on/off timer configuration into its V421 counterpart. ConvertItem is the
' entry point: it fills a given or newly created destination, rebuilds the per-day timer list
' through ConvertList, and passes the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, which follow the same fill-or-create pattern. The source object and its nested
' OnTime/OffTime parts are read without Nothing checks, so the source must be fully populated.
Imports DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V74toV421.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest in place when it is given, so members not set here keep their previous
        ''' values; when dest is Nothing a new object is created, written back through ByRef and
        ''' also returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty collection, replacing any list dest
                ' already held.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest.LunchTime is passed so an existing instance is updated rather
                ' than replaced; ConvertLunchTime creates one only when it is Nothing, and this
                ' assignment stores the result.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest must already hold a Permission object;
                ' only the fax and PC print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Returns a new collection whose item i is a fresh copy of source item i, so order is kept
        ''' and no setting object is shared with the source; three source settings give three new
        ''' settings in the same order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim result As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' The nested writes below rely on a new CWeeklyTimerSetting already holding OnTime
                ' and OffTime objects.
                Dim weeklyTimerSetting As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                weeklyTimerSetting.IsEnable = sourceList.Item(i).IsEnable
                weeklyTimerSetting.Week = sourceList.Item(i).Week

                With weeklyTimerSetting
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

                result.Add(weeklyTimerSetting)
            Next

            Return result
        End Function

        ''' <summary>
        ''' Same fill-or-create rule as ConvertItem; copies the enable flag plus enable, GMT
        ''' direction, hour and minute of both the on and off times.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Same fill-or-create rule; the password is copied as is, together with its enable flag
        ''' and the overtime enable flag.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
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
