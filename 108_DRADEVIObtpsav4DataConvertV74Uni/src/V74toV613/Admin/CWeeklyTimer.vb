' Copies a V74 weekly-timer admin setting into the matching V613 object, field by field.
' ConvertItem is the entry point: it fills or creates the destination, then hands the per-day
' schedule list to ConvertList and the lunch-time and overtime blocks to ConvertLunchTime and
' ConvertOverTime. Those helpers follow the same fill-or-create pattern through a ByRef
' destination. No state is kept between calls, and values are written across without any change of
' meaning.
Namespace V74toV613.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a caller that passes a variable holding Nothing gets that
        ''' variable set to the new object as well as the return value. The source and each
        ''' sub-object read below must be non-Nothing, since none is checked.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable 'from V3.0

                ' An empty source list still produces a fresh empty collection, so any entries the
                ' destination held before are dropped rather than kept.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the destination's own LunchTime lets the helper fill that object in
                ' place, or create one when it is Nothing; the result is assigned back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two permission flags are copied, into the Permission object the
                ' destination already exposes; no new Permission object is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V613 collection in source index order, so entry n of the result comes from
        ''' entry n of the source; an empty source yields an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intLoop As Integer = 0
            Dim listWeeklyTimerList As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objWeeklyTimerSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For intLoop = 0 To sourceList.Count - 1
                objWeeklyTimerSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                objWeeklyTimerSetting.IsEnable = sourceList(intLoop).IsEnable
                objWeeklyTimerSetting.Week = sourceList(intLoop).Week

                ' On and off times are copied as four raw fields each (enable flag, GMT direction,
                ' hour, minute), with no range check or time-zone adjustment.
                With objWeeklyTimerSetting
                    With .OnTime
                        .Enable = sourceList(intLoop).OnTime.Enable
                        .GmtDirection = sourceList(intLoop).OnTime.GmtDirection
                        .Hour = sourceList(intLoop).OnTime.Hour
                        .Minute = sourceList(intLoop).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intLoop).OffTime.Enable
                        .GmtDirection = sourceList(intLoop).OffTime.GmtDirection
                        .Hour = sourceList(intLoop).OffTime.Hour
                        .Minute = sourceList(intLoop).OffTime.Minute
                    End With
                End With
                listWeeklyTimerList.Add(objWeeklyTimerSetting)
            Next
            Return listWeeklyTimerList
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With dest
                .IsEnable = source.IsEnable 'from V3.0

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
        ''' The overtime password is carried across unchanged, together with its two enable flags.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable 'from V3.0
                .Password = source.Password 'from V3.0
                .IsPasswordEnable = source.IsPasswordEnable 'from V3.0
            End With
            Return dest
        End Function

    End Class
End Namespace
