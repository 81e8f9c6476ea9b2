' Converts V40 weekly timer settings into V50 ones. ConvertItem copies the enable switch and
' permissions into dest. It hands the daily schedule list to ConvertList and the lunch and
' overtime parts to ConvertLunchTime and ConvertOverTime. Each converter creates its destination
' when handed Nothing and returns it, so ConvertItem stores the returned objects back onto dest.
Option Strict On
Option Explicit On

Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V40toV50.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' From CWeeklyTimer to CWeeklyTimer conversion
        ''' </summary>
        ''' <param name="source">CWeeklyTimer</param>
        ''' <param name="dest">CWeeklyTimer</param>
        Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V50.Device.AdminSetting.Permanent.CWeeklyTimer) As V50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when it is Nothing the caller's variable receives the new timer.
            If dest Is Nothing Then dest = New V50.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' In both branches the schedule list is replaced with a new collection, so entries
                ' previously on dest are discarded. An empty source simply yields an empty
                ' collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime and OverTime of dest are passed in and filled in place,
                ' or created when Nothing, and the returned object is assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the sub-object dest already holds rather than
                ' replaced.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' From CWeeklyTimerSetting List to CWeeklyTimerSetting  List conversion
        ''' </summary>
        ''' <param name="source">CWeeklyTimerSettingCollection</param>
        Public Shared Function ConvertList(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destList As New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            Dim intStarIndex As Integer = 0

            ' Each V40 setting is copied into a fresh V50 setting added at the same position. A
            ' source of seven entries therefore yields seven entries in the same order.
            For intStarIndex = 0 To source.Count - 1
                Dim dest As New V50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With dest
                    ' The on and off times are copied part by part (enable flag, GMT direction,
                    ' hour and minute), with no conversion of values.
                    .IsEnable = source.Item(intStarIndex).IsEnable
                    .Week = source.Item(intStarIndex).Week

                    With .OnTime
                        .Enable = source.Item(intStarIndex).OnTime.Enable
                        .GmtDirection = source.Item(intStarIndex).OnTime.GmtDirection
                        .Hour = source.Item(intStarIndex).OnTime.Hour
                        .Minute = source.Item(intStarIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = source.Item(intStarIndex).OffTime.Enable
                        .GmtDirection = source.Item(intStarIndex).OffTime.GmtDirection
                        .Hour = source.Item(intStarIndex).OffTime.Hour
                        .Minute = source.Item(intStarIndex).OffTime.Minute
                    End With
                End With

                destList.Add(dest)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' From  CLunchTime to CLunchTime conversion
        ''' </summary>
        ''' <param name="source">CLunchTime</param>
        ''' <param name="dest">CLunchTime</param>
        Public Shared Function ConvertLunchTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' A passed-in object is overwritten in place, and its OnTime and OffTime sub-objects
            ' are written into, not replaced.
            If dest Is Nothing Then dest = New V50.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' From COverTime to COverTime conversion
        ''' </summary>
        ''' <param name="source">COverTime</param>
        ''' <param name="dest">COverTime</param>
        ''' <returns>COverTime</returns>
        Public Shared Function ConvertOverTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V50.Device.AdminSetting.Permanent.Parameter.COverTime) As V50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Only the enable flag, the password and the password-enable flag are copied, and the
            ' password is taken as it is.
            If dest Is Nothing Then dest = New V50.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
