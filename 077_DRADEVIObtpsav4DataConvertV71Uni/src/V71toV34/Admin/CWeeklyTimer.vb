' Copies the V71 weekly power timer settings into a V34 timer object, field by field. ConvertItem
' is the entry point: it fills the given V34 object or a new one, rebuilds the per-day schedule
' list through ConvertList, and hands the lunch-time and over-time blocks to ConvertLunchTime and
' ConvertOverTime. For those two blocks it passes the destination's current sub-objects, so they
' are reused when present. Each helper creates its destination only when it is Nothing and returns
' it, so callers may use either the ByRef argument or the return value.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent


Namespace V71toV34.Admin
    ''' <summary>
    ''' Converts the V71 weekly power timer settings into the V34 object. All members are shared and
    ''' keep no state between calls.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' function convert V71 CWeeklyTimer to V34 CWeeklyTimer
        ''' </summary>
        ''' <param name="source">V71 CWeeklyTimer</param>
        ''' <param name="dest">V34 CWeeklyTimer</param>
        ''' <returns>V34 CWeeklyTimer</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Callers may pass Nothing to get a fresh V34 timer; an existing object is updated in
            ' place and the same reference is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The schedule list is always replaced by a new collection and never merged with
                ' entries the destination already held; an empty source gives an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed in so ConvertLunchTime fills that object when it
                ' exists and only creates one when it is Nothing; the return value is assigned
                ' back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)


                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two print permissions are copied, and they are written into the
                ' Permission object the destination already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim idx As Integer = 0
            ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ItemTmp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Each source entry becomes one newly built V34 entry appended in the same order, so
            ' index n in the result matches index n in the source; a source with three days yields
            ' three entries.
            For idx = 0 To sourceList.Count - 1
                ItemTmp = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With ItemTmp
                    .IsEnable = sourceList(idx).IsEnable
                    .Week = sourceList(idx).Week
                    ' The on and off times carry their GMT direction along with hour and minute,
                    ' and all four values are copied as they are, with no adjustment.
                    With .OnTime
                        .Enable = sourceList(idx).OnTime.Enable
                        .GmtDirection = sourceList(idx).OnTime.GmtDirection
                        .Hour = sourceList(idx).OnTime.Hour
                        .Minute = sourceList(idx).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(idx).OffTime.Enable
                        .GmtDirection = sourceList(idx).OffTime.GmtDirection
                        .Hour = sourceList(idx).OffTime.Hour
                        .Minute = sourceList(idx).OffTime.Minute
                    End With
                End With
                ConvertList.Add(ItemTmp)
            Next
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Only the enable flag, the password and the password-enable flag are copied; any
            ' other members of an existing destination keep their values.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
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
