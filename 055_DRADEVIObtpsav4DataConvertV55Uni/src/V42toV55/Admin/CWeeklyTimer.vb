' Copies a V42 weekly-timer admin setting into its V55 counterpart, field by field. ConvertItem is
' the entry point. It fills or creates the destination and rebuilds the schedule list through
' ConvertList. It hands the nested lunch-time and overtime objects to ConvertLunchTime and
' ConvertOverTime, which reuse a destination object when one is given. No state is shared between
' calls: each method reads its source argument and writes its destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Namespace V42toV55.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' When dest is Nothing a new V55 object is created and, because dest is ByRef, the
        ''' caller's variable receives it; the same object is also returned. source and its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission are read without a Nothing
        ''' check, so they must be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The destination list is always replaced, never merged: an empty source gets a
                ' fresh empty collection, otherwise ConvertList builds a new one with one entry
                ' per source entry.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime and OverTime are passed as dest, so an existing object is
                ' updated in place and only a missing one is created; the result is assigned back
                ' either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)


                ' Permission is not created here, so dest must already hold a Permission object;
                ' only FaxPrint and PcPrint are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V55 collection with one setting per source item, in the same order, so a
        ''' three-item source yields a three-item list. The local named source holds the new V55
        ''' item being filled, not the V42 input.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim list As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim iType As Integer = 0
            For iType = 0 To sourceList.Count - 1
                source = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With source
                    .IsEnable = sourceList(iType).IsEnable
                    .Week = sourceList(iType).Week

                    ' The on and off times copy Enable, GmtDirection, Hour and Minute unchanged,
                    ' with no range check on the hour or minute values.
                    With .OnTime
                        .Enable = sourceList(iType).OnTime.Enable
                        .GmtDirection = sourceList(iType).OnTime.GmtDirection
                        .Hour = sourceList(iType).OnTime.Hour
                        .Minute = sourceList(iType).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(iType).OffTime.Enable
                        .GmtDirection = sourceList(iType).OffTime.GmtDirection
                        .Hour = sourceList(iType).OffTime.Hour
                        .Minute = sourceList(iType).OffTime.Minute
                    End With
                End With

                list.Add(source)
            Next

            Return list
        End Function

        ''' <summary>
        ''' Fills dest, creating it only when it is Nothing, then copies the enable flag and both
        ''' time parts; the OnTime and OffTime objects of dest are written into, not replaced.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Reuses dest when given, otherwise creates one, then copies the enable flag, the password
        ''' and the password-enable flag unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime()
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
