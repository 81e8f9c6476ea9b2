' Converts V34 weekly timer settings to V70. ConvertItem copies the top-level flags and hands the
' per-day list, lunch time and overtime to the other three methods, storing each result back on
' dest. ConvertList builds a fresh collection, while ConvertLunchTime and ConvertOverTime fill the
' object they are given or create one when it is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V34toV70.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common

Namespace V34toV70.Admin

#Region "WeeklyTimer"

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When the caller passes Nothing, the ByRef dest receives the new object as well as
            ' being returned.
            If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The setting list is always replaced, never merged. An empty source yields a new
                ' empty V70 collection, the same result ConvertList would give for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime and OverTime sub-objects are passed in, so they are
                ' updated in place when present and created when Nothing, then assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here; only its two print flags are copied onto dest's
                ' existing Permission object.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Creates one new V70 setting per source entry, in the same order. It copies the enable
        ''' flag, the week, and the on and off times with their enable flag, GMT direction, hour and
        ''' minute.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim WeeklyTimerSettingList As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To source.Count - 1
                Dim WeeklyTimerSetting As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                WeeklyTimerSetting.IsEnable = source(i).IsEnable
                WeeklyTimerSetting.Week = source(i).Week
                With WeeklyTimerSetting
                    With .OnTime
                        .Enable = source(i).OnTime.Enable
                        .GmtDirection = source(i).OnTime.GmtDirection
                        .Hour = source(i).OnTime.Hour
                        .Minute = source(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(i).OffTime.Enable
                        .GmtDirection = source(i).OffTime.GmtDirection
                        .Hour = source(i).OffTime.Hour
                        .Minute = source(i).OffTime.Minute
                    End With
                End With
                WeeklyTimerSettingList.Add(WeeklyTimerSetting)
            Next
            Return WeeklyTimerSettingList
        End Function

        ''' <summary>
        ''' Fills or creates the lunch-time object with the source's enable flag and its on and off
        ''' times, field by field.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' Copies the overtime enable flag, password and password-enable flag unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

#End Region

End Namespace
