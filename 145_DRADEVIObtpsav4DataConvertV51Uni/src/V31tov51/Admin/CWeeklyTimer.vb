' Converts a v3.1 weekly timer admin setting into its v5.1 counterpart, field by field.
' ConvertItem fills the destination, builds the schedule list through ConvertList, and hands the
' lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. It passes the destination's
' current sub-objects so that they are filled in place when present. Each helper creates its
' destination when given Nothing, writes through the ByRef argument and returns that same object,
' so callers may use either. The source and its nested members are read without null checks, so
' they must all be set.
Namespace V31tov51.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by a new object and the caller's
        ''' variable then points to the converted result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Count() is called on the source list directly, so a Nothing list throws; an
                ' empty one gets a fresh empty v5.1 collection instead of going through
                ' ConvertList.
                If (source.WeeklyTimerSettingList.Count() = 0) Then
                    .WeeklyTimerSettingList = New v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing .LunchTime is passed as the destination, so it is reused when
                ' present, and the result is assigned back in case it was created.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into but never created here, so dest must already hold a
                ' Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Always returns a new collection with one new entry per source entry, in the same order;
        ''' for example, 3 source settings give 3 destination settings at indexes 0 to 2. An empty
        ''' source makes the loop run from 0 to -1, so no entries are added.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0
            Dim destList As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For intCount = 0 To sourceList.Count() - 1 Step 1
                Dim destData As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destData
                    .IsEnable = sourceList(intCount).IsEnable
                    .Week = sourceList(intCount).Week
                    ' OnTime and OffTime are assigned into rather than created, so the newly built
                    ' setting must already hold both objects.
                    With .OnTime
                        .Enable = sourceList(intCount).OnTime.Enable
                        .GmtDirection = sourceList(intCount).OnTime.GmtDirection
                        .Hour = sourceList(intCount).OnTime.Hour
                        .Minute = sourceList(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intCount).OffTime.Enable
                        .GmtDirection = sourceList(intCount).OffTime.GmtDirection
                        .Hour = sourceList(intCount).OffTime.Hour
                        .Minute = sourceList(intCount).OffTime.Minute
                    End With

                End With
                destList.Add(destData)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and both on and off times unchanged; hour, minute and GMT
        ''' direction are not checked or adjusted.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the password and both flags as they are; the password is neither transformed nor
        ''' checked.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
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
