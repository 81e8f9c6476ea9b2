' Copies the weekly power timer settings from the V71 administrator data into V70 objects.
' ConvertItem is the entry point: it builds the per-day list through ConvertList and passes the
' lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. Each item-level method
' takes dest ByRef, creates it when it is Nothing and returns that same object, so a caller can
' pass an existing object to update or Nothing to get a new one.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V71toV70.Admin
    ''' <summary>
    ''' Converts the weekly power-on/off timer, with its lunch-time and overtime parts, from the V71
    ''' data objects to the V70 ones.
    ''' </summary>
    Public Class CWeeklyTimer


        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created timer is also stored back into the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' ConvertList also returns an empty collection for an empty source, so both
                ' branches give a fresh list and never reuse the one dest held.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime is passed ByRef; when it is Nothing a new object is
                ' created and assigned back, otherwise the existing one is filled in place.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is updated in place, and only its two print flags are copied.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim iCount As Integer = 0
            Dim destList As New CWeeklyTimerSettingCollection()

            ' Items are converted by index from 0 to Count - 1, so the V70 list keeps the source
            ' order and count; a count of zero runs no iterations.
            For iCount = 0 To sourceList.Count - 1
                Dim dest As New CWeeklyTimerSetting()
                dest.IsEnable = sourceList.Item(iCount).IsEnable
                dest.Week = sourceList.Item(iCount).Week
                With dest

                    ' OnTime and OffTime are filled in place on the new setting's own objects,
                    ' copying enable, GMT direction, hour and minute.
                    With .OnTime
                        .Enable = sourceList.Item(iCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(iCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(iCount).OnTime.Hour
                        .Minute = sourceList.Item(iCount).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(iCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(iCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(iCount).OffTime.Hour
                        .Minute = sourceList.Item(iCount).OffTime.Minute
                    End With

                End With
                destList.Add(dest)

            Next iCount

            Return destList

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

            If dest Is Nothing Then
                dest = New CLunchTime()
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

            If dest Is Nothing Then
                dest = New COverTime()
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
