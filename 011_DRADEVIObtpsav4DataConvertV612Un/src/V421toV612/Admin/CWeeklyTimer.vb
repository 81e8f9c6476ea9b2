' Copies a V421 weekly timer admin setting into the matching V612 object, field by field.
' ConvertItem fills the destination, or creates it when it is Nothing. It hands the per-day timer
' list to ConvertList, and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime.
' Those two helpers reuse the destination's existing sub-objects when present, and they follow the
' same create-if-Nothing rule. The weekly timer list on the destination is always replaced by a
' newly built collection, never merged with what it held before.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V421toV612.Common

Namespace V421toV612.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert weekly timer item
        ''' </summary>
        ''' <param name="source">Device data object</param>
        ''' <param name="dest">V612 device data object</param>
        ''' <returns>Weekly timer object for V612</returns>       
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created object is also stored in the caller's
            ' variable, and the same instance is what the function returns.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so any entries dest already had are
                ' dropped rather than merged with the converted ones.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in so it is updated in place when
                ' it exists. The result is assigned back so that a newly created one is kept.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written through directly without a Nothing check, so both source
                ' and dest must already hold a Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint

                    .PcPrint = source.Permission.PcPrint
                End With

            End With


            Return dest

        End Function

        ''' <summary>
        ''' Convert EfSetting WeeklyTimerSettingList.
        ''' </summary>
        ''' <param name="sourceList">DeviceV421 CWeeklyTimerSettingCollection object</param>
        ''' <returns>V612 CWeeklyTimerSettingCollection object</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim weeklyTimerList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim weeklyTimer As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            Dim i As Integer = 0
            weeklyTimerList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' With a source list of 3 settings, i runs from 0 to 2 and the new settings are
            ' appended in the same order. An empty list makes the loop run from 0 to -1, so an
            ' empty collection is returned.
            For i = 0 To sourceList.Count - 1
                ' Each entry gets its own new V612 setting, so the result shares no setting
                ' objects with the source list.
                weeklyTimer = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With weeklyTimer
                    .IsEnable = sourceList(i).IsEnable

                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are sub-objects the new setting already holds. Only their
                    ' enable flag, GMT direction, hour and minute are copied, unchanged.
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

                weeklyTimerList.Add(weeklyTimer)
            Next

            Return weeklyTimerList

        End Function

        ''' <summary>
        ''' Uses the same create-if-Nothing rule as ConvertItem and copies the enable flag and the
        ''' on and off times as-is. The time sub-objects on dest must already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag unchanged
        ''' onto dest, creating dest first if it is Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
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
