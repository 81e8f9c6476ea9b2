' Converts a weekly timer admin setting from the V521 data objects into the V69 ones by copying
' fields one by one, with no value transformed. ConvertItem is the entry point. It fills a V69
' object the caller supplies, or a new one, and builds a new schedule collection through
' ConvertList. It hands the lunch and overtime parts to ConvertLunchTime and ConvertOverTime
' together with the destination's existing sub-objects, so those objects are reused when present
' and created only when missing.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace V521toV69.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so when the caller passes Nothing the newly created object is written
        ''' back to the caller's variable as well as returned. source and its nested parts are read
        ''' without null checks, so source must be a complete object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                '---Weekly Timer
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list still yields a new, empty V69 collection, and the other
                    ' branch also assigns a new one. Either way the destination drops any schedule
                    ' entries it held before.
                    .WeeklyTimerSettingList = New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

                End If

                '==========================================
                '########## Lunch Time Setting ############
                '==========================================
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)


                '==========================================
                '########## Over Time Setting ############
                '==========================================
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                '==========================================
                '########## Permission ############
                '==========================================
                '----Permission
                With .Permission
                    ' Only these two flags are copied. They are written into the Permission object
                    ' that dest already holds, and no new Permission is created here.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With


            End With

            Return dest


        End Function

        ''' <summary>
        ''' Builds a new collection with one new V69 setting per source entry, in the same index
        ''' order, so three source entries give three destination entries. The OnTime and OffTime
        ''' values go into the sub-objects the new setting already holds. sourceList must not be
        ''' Nothing, and an empty list gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As Parameter.CWeeklyTimerSettingCollection) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0


            Dim destList As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1

                Dim dest As New DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With


                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With

                End With
                destList.Add(dest)
            Next


            Return destList

        End Function

        ''' <summary>
        ''' Reuses dest when given and otherwise creates one and writes it back through the ByRef
        ''' parameter. The enable flag, and the enable flag, GMT direction, hour and minute of both
        ''' OnTime and OffTime, are copied unchanged into the existing sub-objects.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As Parameter.CLunchTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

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


        ''' <summary>
        ''' Uses the same reuse-or-create pattern as ConvertLunchTime. The password and its enable
        ''' flag are copied as they are, with no change of form.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As Parameter.COverTime, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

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
