' Copies a V71 weekly timer admin setting into its V62 form, field by field. ConvertItem is the
' entry point: it fills a supplied or new V62 object and passes the schedule list, lunch time and
' overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. All methods are shared and
' hold no state. Each method that takes a ByRef dest creates the V62 object when dest is Nothing,
' so the caller's variable ends up pointing at the object that was filled and returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent

Namespace V71toV62.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The source must not be Nothing, because its members are read without a check. Nested
        ''' objects such as Permission are not created here, so the V62 object must already hold
        ''' them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim WeeklyTimer62 As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
            If ((dest Is Nothing)) Then
                dest = New DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            WeeklyTimer62 = dest
            With WeeklyTimer62
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty V62 collection, and otherwise
                ' ConvertList builds a new one. Either way, any list the destination held before
                ' is replaced rather than merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed ByRef, so an existing object is
                ' filled in place and a Nothing one is replaced by a new instance. OverTime on the
                ' next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V62 collection with one entry per source entry, in the same order, so
            ' for three source settings the result has three and index i maps to index i. Each new
            ' setting's OnTime and OffTime are written through their existing sub-objects, which
            ' this method does not create.
            Dim TimerSetting62 As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim WeeklyTimerList62 As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            WeeklyTimerList62 = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                TimerSetting62 = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With TimerSetting62
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    'OnTime.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With

                    'OffTime.
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With

                End With
                WeeklyTimerList62.Add(TimerSetting62)
            Next
            Return WeeklyTimerList62

        End Function

        ''' <summary>
        ''' Copies the enable flag and the four parts of both the on and off times (enable, GMT
        ''' direction, hour, minute) one to one with no range checks, so a source hour is carried
        ''' over unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim LunchTime62 As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If ((dest Is Nothing)) Then
                dest = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            LunchTime62 = dest
            With LunchTime62
                .IsEnable = source.IsEnable

                'OnTime.
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                'OffTime.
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
        ''' Copies the overtime enable flag, its password and the password-enable flag one to one,
        ''' and the password value passes through as is.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim OverTime62 As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
            If ((dest Is Nothing)) Then
                dest = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            OverTime62 = dest
            With OverTime62
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
