' Copies a V66 weekly-timer admin setting into the V72 object model, field by field. ConvertItem
' is the entry point: it fills in or creates the V72 timer and rebuilds the per-day setting list
' through ConvertList. It hands the lunch-time and over-time blocks to ConvertLunchTime and
' ConvertOverTime, passing the destination's current sub-objects so they are updated in place when
' present. Each converter takes a ByRef destination that may be Nothing, creates it if missing and
' returns that same instance. The source and every nested source member must be non-Nothing,
' because each one is dereferenced directly.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter

Namespace V66toV72.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a newly created timer is written back to the caller's
            ' variable as well as returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Both branches assign a new collection, so any list already on dest is replaced
                ' and never merged. An empty source therefore yields an empty V72 list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing .LunchTime as the ByRef destination lets ConvertLunchTime reuse the
                ' existing V72 object, or create one if it is Nothing. The returned instance is
                ' then assigned back to the same property; OverTime is handled the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is never replaced here, so the V72 timer must already hold a
                ' Permission instance. Only the fax-print and PC-print flags are copied onto it.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V72 collection with one setting per source entry, in the same index order.
        ''' For example, a source with 3 entries gives 3 destination entries, each with its on and
        ''' off enable flag, GMT direction, hour and minute copied.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim i As Integer = 0

            Dim dest As New CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1
                ' A new setting object on each pass keeps entries independent. Its OnTime and
                ' OffTime members are filled in place, so the constructor must already provide
                ' them.
                Dim _CWeeklyTimerSetting As New CWeeklyTimerSetting
                With _CWeeklyTimerSetting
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

                dest.Add(_CWeeklyTimerSetting)
            Next

            Return dest
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same create-if-missing pattern as ConvertItem. OnTime and OffTime are
            ' written into dest's existing sub-objects rather than replaced.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Copies only the enable flag, the password and the password-enable flag. Any other member
        ''' of an existing dest keeps its current value.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
