' Converts the V5.2 weekly timer administration setting into its V6.12 form by copying it field by
' field. ConvertItem is the entry point. It fills the destination's enable flag, rebuilds the
' per-day timer list through ConvertList, fills the lunch-time and overtime parts through
' ConvertLunchTime and ConvertOverTime, and copies the two permission flags. Each helper that
' takes a ByRef destination creates one when it is Nothing, fills that object in place and also
' returns it, so a caller can keep its own object or use the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common

Namespace V52toV612.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a Nothing passed in is replaced by the new object in the caller's
        ''' variable as well as being returned. The source and its WeeklyTimerSettingList,
        ''' LunchTime, OverTime and Permission must not be Nothing, since each one is dereferenced
        ''' without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                'IsEnable
                .IsEnable = source.IsEnable
                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                'LunchTime
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                'OverTime
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                'Permission
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new collection in source order, one new setting per source entry. For example,
        ''' a list with Count 3 yields items for indices 0, 1 and 2, and an empty list yields an
        ''' empty collection because the loop runs from 0 to -1.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim listIndex As Integer = 0
            Dim destList As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For listIndex = 0 To sourceList.Count - 1

                item = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(listIndex).IsEnable
                    .Week = sourceList(listIndex).Week
                    ' OnTime and OffTime are filled inside the new item's own time objects, and
                    ' enable, GMT direction, hour and minute are copied with their values
                    ' unchanged.
                    With .OnTime
                        .Enable = sourceList(listIndex).OnTime.Enable
                        .GmtDirection = sourceList(listIndex).OnTime.GmtDirection
                        .Hour = sourceList(listIndex).OnTime.Hour
                        .Minute = sourceList(listIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(listIndex).OffTime.Enable
                        .GmtDirection = sourceList(listIndex).OffTime.GmtDirection
                        .Hour = sourceList(listIndex).OffTime.Hour
                        .Minute = sourceList(listIndex).OffTime.Minute
                    End With
                End With

                destList.Add(item)
            Next

            Return destList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the password and its enable flag as they are; when dest is not Nothing, the
        ''' overtime object is refilled in place.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
