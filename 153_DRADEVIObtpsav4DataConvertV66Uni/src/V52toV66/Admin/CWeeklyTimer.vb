' Converts a V52 weekly timer setting into the V66 shape by copying values member by member.
' ConvertItem is the entry point. It fills or creates the destination timer and rebuilds the
' per-day setting list through ConvertList. It hands the lunch and overtime blocks to
' ConvertLunchTime and ConvertOverTime, passing the destination's current objects so they are
' filled rather than replaced when present. No member checks nested V52 objects for Nothing, so
' each one must exist.
Imports V52_CWeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
Imports V52_CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports V52_CLunchTime = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports V52_COverTime = DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
Imports V66_CWeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter

Namespace V52toV66.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' When dest is Nothing a new V66 timer is created, and because dest is ByRef the caller's
        ''' variable also receives it. The same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V52_CWeeklyTimer, ByRef dest As V66_CWeeklyTimer) As V66_CWeeklyTimer
            If dest Is Nothing Then
                dest = New V66_CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The setting list is always replaced with a fresh collection and never merged
                ' with entries already in dest. An empty source yields an empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime and OverTime of dest are passed in, so an existing object
                ' is updated in place and a missing one is created by the helper.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not recreated: the two print flags are written into the object
                ' dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function


        Public Shared Function ConvertList(ByVal sourceList As V52_CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim _Collection As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
            Dim _CTarget As CWeeklyTimerSetting

            ' Each source entry produces exactly one new setting, in the same order. For a count
            ' of 0 the body never runs and an empty collection is returned.
            For index = 0 To sourceList.Count - 1
                _CTarget = New CWeeklyTimerSetting

                With _CTarget
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week

                    ' OnTime and OffTime are filled on the objects the new setting already holds,
                    ' copying the enable flag, GMT direction, hour and minute unchanged.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With

                End With

                _Collection.Add(_CTarget)
            Next

            Return _Collection
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V52_CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            If dest Is Nothing Then
                dest = New CLunchTime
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
        ''' Only the enable flag, password and password-enable flag are copied; any other members of
        ''' an existing dest keep their values.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V52_COverTime, ByRef dest As COverTime) As COverTime
            If dest Is Nothing Then
                dest = New COverTime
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
