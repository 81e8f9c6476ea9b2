' Copies a V422 weekly timer admin setting into a V421 one, field by field. ConvertItem fills or
' creates the destination timer. It then hands the weekly setting list to ConvertList and the
' lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, passing in the
' destination's existing parts so they are updated in place when present. Each of these helpers
' follows one pattern: the ByRef destination is created when it is Nothing, filled from the
' source, and also returned, so callers may use either the argument or the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter

Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421


Namespace V611toV421.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        '''     Convert Item
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                ByRef dest As V421.Device.AdminSetting.Permanent.CWeeklyTimer) As V421.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a new timer created here also replaces the caller's Nothing
            ' variable, not only the returned value.
            If dest Is Nothing Then

                dest = New V421.Device.AdminSetting.Permanent.CWeeklyTimer()

            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch leaves a newly built collection rather than the destination's
                ' previous list; for an empty source the result is an empty collection, the same
                ' as ConvertList would return.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in, so ConvertLunchTime overwrites
                ' it when it is set or creates one when it is Nothing; OverTime on the next line
                ' works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two print permissions are copied, and they are written into
                ' dest.Permission in place, so that object must already exist on the destination.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        '''     ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a wholly new V421 collection in source order; the source must not be Nothing
            ' because its Count is read, and an empty source returns an empty collection.
            Dim index As Integer = 0
            Dim destList As New V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For index = 0 To sourceList.Count - 1
                ' A fresh setting per entry keeps source and destination items independent; its
                ' OnTime and OffTime parts are written in place, so they must exist on a newly
                ' constructed setting.
                Dim adminSetting As New V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With adminSetting
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week

                    ' The on and off times copy the same four parts, enable flag, GMT direction,
                    ' hour and minute, with no range check or conversion.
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

                destList.Add(adminSetting)

            Next

            Return destList

        End Function

        ''' <summary>
        '''     Convert LunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As V421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V421.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Mirrors ConvertItem: an existing lunch time is overwritten field by field; otherwise
            ' a new one is created and handed back through dest as well as the return value.
            If dest Is Nothing Then

                dest = New V421.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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
        '''     Convert OverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As V421.Device.AdminSetting.Permanent.Parameter.COverTime) As V421.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then

                dest = New V421.Device.AdminSetting.Permanent.Parameter.COverTime()

            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as they are, with no transformation.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
