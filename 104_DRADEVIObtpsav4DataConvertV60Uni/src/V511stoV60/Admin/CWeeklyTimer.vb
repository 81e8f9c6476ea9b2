' Converts a weekly power timer admin setting from the V511s data objects to the V60 ones by
' copying each field across. ConvertItem is the entry point. It fills a destination timer,
' creating one when the caller passes Nothing, and rebuilds the setting list through ConvertList.
' It then hands the lunch and overtime parts to ConvertLunchTime and ConvertOverTime together with
' the destination's current objects, so those objects are filled in place when present. Every
' helper follows the same rule of reuse or create, then overwrite, and returns the object it
' filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter

Namespace V511stoV60.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so when it is Nothing the caller's variable is set to the new timer as
        ''' well as it being returned. source and its WeeklyTimerSettingList, LunchTime, OverTime
        ''' and Permission must not be Nothing, because each is read without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Either branch leaves a freshly created V60 collection in place, so any settings
                ' already in dest are dropped rather than merged. An empty source only skips the
                ' conversion loop.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed ByRef, so an existing object is
                ' overwritten in place and a missing one is created by the helper. The returned
                ' object is assigned back in both cases, and the same holds for OverTime on the
                ' next line.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'Ver0.0.5 2010.05.19(For Permission by V41) 
                With .Permission
                    ' Only FaxPrint and PcPrint are copied, into the Permission object dest
                    ' already holds. That object is not replaced or created here.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With


            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V60 collection with one new setting per source entry, in the same order.
        ''' For example, three source settings at indexes 0 to 2 give three results at 0 to 2. For
        ''' an empty list the loop runs 0 To -1, which is zero passes, and an empty collection is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim Index As Integer = 0
            Dim aWeeklyTimerSetting As CWeeklyTimerSetting
            Dim resultList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            resultList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '******24Hver1.0.3 For Startup 2015.01.05 *****
            For Index = 0 To sourceList.Count - 1
                aWeeklyTimerSetting = New CWeeklyTimerSetting()

                With aWeeklyTimerSetting
                    .IsEnable = sourceList.Item(Index).IsEnable
                    .Week = sourceList.Item(Index).Week

                    ' The OnTime and OffTime objects that come with the new setting are written
                    ' field by field, not replaced. The enable flag, GMT direction, hour and
                    ' minute are copied as raw values with no range check.
                    With .OnTime
                        .Enable = sourceList.Item(Index).OnTime.Enable
                        .GmtDirection = sourceList.Item(Index).OnTime.GmtDirection
                        .Hour = sourceList.Item(Index).OnTime.Hour
                        .Minute = sourceList.Item(Index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(Index).OffTime.Enable
                        .GmtDirection = sourceList.Item(Index).OffTime.GmtDirection
                        .Hour = sourceList.Item(Index).OffTime.Hour
                        .Minute = sourceList.Item(Index).OffTime.Minute

                    End With
                End With

                resultList.Add(aWeeklyTimerSetting)

            Next

            Return resultList
        End Function


        ''' <summary>
        ''' Uses the same reuse-or-create rule as ConvertItem, and the caller also sees a created
        ''' object through ByRef. The enable flag and both time objects are overwritten on dest.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the enable flag, the password and the password enable flag unchanged onto dest,
        ''' creating dest first when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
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
