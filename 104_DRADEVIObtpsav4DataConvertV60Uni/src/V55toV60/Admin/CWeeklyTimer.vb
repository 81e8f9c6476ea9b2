' Converts the V55 weekly power timer settings into V60 form. ConvertItem fills a dest object,
' creating it when Nothing, and replaces its per-day setting list with one built by ConvertList.
' It hands the lunch time and overtime parts to ConvertLunchTime and ConvertOverTime, which each
' reuse the sub-object dest already holds or create one. Every value is copied as it is, with no
' range checks and no change to hours, minutes or GMT direction.
Namespace V55toV60.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable
                ' Both branches give dest a fresh collection, so any entries already in dest's
                ' list are dropped. An empty source gives an empty V60 collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current dest sub-object is passed in and the result is assigned back. If the
                ' sub-object was Nothing, a new one is created; otherwise it is filled in place
                ' and the same object is kept.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the object dest already holds, because none is
                ' created here. Only the fax print and PC print values are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds one new V60 setting per source entry in index order. Each setting gets the enable
        ''' flag, the week value, and the on and off times (enable, GMT direction, hour and minute).
        ''' For example, three source entries give a collection of three settings in the same order.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim Index As Integer = 0
            Dim returnValue As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For Index = 0 To sourceList.Count - 1
                ' A new setting object is made on each pass, so each added entry is a distinct
                ' object.
                Dim setting As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With setting
                    .IsEnable = sourceList(Index).IsEnable
                    .Week = sourceList(Index).Week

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
                returnValue.Add(setting)

            Next

            Return returnValue

        End Function

        ''' <summary>
        ''' Copies the lunch time enable flag and its on and off times into dest, creating dest when
        ''' it is Nothing. The same object that dest refers to is returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag into dest,
        ''' creating dest when it is Nothing. The same object is returned.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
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
