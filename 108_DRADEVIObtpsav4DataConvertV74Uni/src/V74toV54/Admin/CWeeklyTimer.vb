' Converts the weekly timer admin setting from the V74 data object to the V54 one. ConvertItem is
' the entry point. It fills the destination the caller supplies, or a new one, hands the timer
' list to ConvertList, and hands the lunch-time and over-time blocks to ConvertLunchTime and
' ConvertOverTime. It then copies the two print permission flags. Every helper follows the same
' pattern: create the target when it is Nothing, then copy fields one by one without transforming
' any value.
Namespace V74toV54.Admin
    '********************************************************
    ' CWeeklyTimer Class
    ' バージョン変換 V74to54
    '********************************************************
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Returns dest itself. When the caller passes Nothing, the new instance is also written
        ''' back through the ByRef parameter. The source and its WeeklyTimerSettingList, LunchTime,
        ''' OverTime and Permission are read without null checks, so they must all exist.
        ''' </summary>
        Public Shared Function ConvertItem _
        (ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
        , ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list yields a fresh empty V54 collection instead of going
                ' through ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = V74toV54.Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the destination's current LunchTime lets the helper fill that object in
                ' place; a new one is created only when it is Nothing. Assigning the result back
                ' keeps the property pointing at the filled object.
                .LunchTime = V74toV54.Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = V74toV54.Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' The copy writes into the existing Permission object, so dest must already expose
                ' a non-null Permission.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection with one V54 entry per source entry, in the same order. For
        ''' example, three V74 settings at indexes 0 to 2 become three V54 settings at indexes 0 to
        ''' 2, each with identical week, enable flag, on time and off time.
        ''' </summary>
        Public Shared Function ConvertList _
        (ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim lngNo As Integer = 0
            Dim WeeklyTimerList As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For lngNo = 0 To sourceList.Count - 1
                ' Each iteration creates a fresh setting, so no entries share state. Its OnTime
                ' and OffTime are written into directly, so the new object must create them
                ' itself.
                Dim WeeklyTimer As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                WeeklyTimer.IsEnable = sourceList(lngNo).IsEnable
                WeeklyTimer.Week = sourceList(lngNo).Week

                With WeeklyTimer
                    With .OnTime
                        .Enable = sourceList(lngNo).OnTime.Enable
                        .GmtDirection = sourceList(lngNo).OnTime.GmtDirection
                        .Hour = sourceList(lngNo).OnTime.Hour
                        .Minute = sourceList(lngNo).OnTime.Minute

                    End With

                    With .OffTime
                        .Enable = sourceList(lngNo).OffTime.Enable
                        .GmtDirection = sourceList(lngNo).OffTime.GmtDirection
                        .Hour = sourceList(lngNo).OffTime.Hour
                        .Minute = sourceList(lngNo).OffTime.Minute

                    End With

                End With
                WeeklyTimerList.Add(WeeklyTimer)
            Next

            Return WeeklyTimerList
        End Function

        ''' <summary>
        ''' Follows the same fill-or-create contract as ConvertItem. It copies the enable, GMT
        ''' direction, hour and minute of both the start time and the end time.
        ''' </summary>
        Public Shared Function ConvertLunchTime _
        (ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
        , ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the over-time enable flag, the password and the password-enable flag verbatim.
        ''' </summary>
        Public Shared Function ConvertOverTime _
        (ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime _
        , ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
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
