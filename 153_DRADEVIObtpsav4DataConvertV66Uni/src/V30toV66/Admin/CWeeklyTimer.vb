' Converts V30 weekly timer settings to V66. ConvertItem copies the top-level and permission
' values, and delegates the timer-setting list to ConvertList, the lunch settings to
' ConvertLunchTime and the over-time settings to ConvertOverTime. ConvertLunchTime and
' ConvertOverTime reuse the destination's existing objects when present and create them otherwise,
' while ConvertList always builds a new collection. The helpers are Shared and can also be called
' on their own.
Namespace V30toV66.Admin

    ''' <summary>
    ''' WeeklyTimer converter
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">CWeeklyTimer : Source</param>
        ''' <param name="dest">CWeeklyTimer : Destination</param>
        ''' <returns>Destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

            ' As in the helpers, a Nothing dest is created here and returned through the ByRef
            ' parameter.
            If dest Is Nothing Then
                dest = New V4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' Either branch replaces the dest list rather than merging into it. An empty
                ' source gives a new empty collection; otherwise ConvertList builds one holding
                ' one V66 setting per source entry.
                If (source.WeeklyTimerSettingList).Count = 0 Then
                    .WeeklyTimerSettingList = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime and OverTime objects are passed ByRef, so they are reused
                ' when present and created when Nothing, then assigned back from the return value.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written into the existing dest.Permission object, which must not
                ' be Nothing.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert list
        ''' </summary>
        ''' <param name="sourceList">CWeeklyTimerSettingCollection : Source</param>
        ''' <returns>CWeeklyTimerSettingCollection : Result</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            Dim result As New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim timer As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Source order is kept, so entry n of the result matches entry n of the source. An
            ' empty source skips the loop and returns an empty collection.
            For intIndex = 0 To sourceList.Count - 1
                timer = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With timer
                    .IsEnable = sourceList(intIndex).IsEnable
                    .Week = sourceList(intIndex).Week
                    ' OnTime and OffTime are filled in the objects the new CWeeklyTimerSetting
                    ' already holds, copying Enable, GmtDirection, Hour and Minute with no range
                    ' check or adjustment.
                    With .OnTime
                        .Enable = sourceList(intIndex).OnTime.Enable
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                        .Hour = sourceList(intIndex).OnTime.Hour
                        .Minute = sourceList(intIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                        .Hour = sourceList(intIndex).OffTime.Hour
                        .Minute = sourceList(intIndex).OffTime.Minute
                    End With
                End With
                result.Add(timer)
            Next

            Return result
        End Function

        ''' <summary>
        ''' Convert lunch time
        ''' </summary>
        ''' <param name="source">CLunchTime : Source</param>
        ''' <param name="dest">CLunchTime : Destination</param>
        ''' <returns>CLunchTime : Destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' An existing LunchTime is updated in place; a new one is created only when dest is
            ' Nothing.
            If dest Is Nothing Then
                dest = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Convert over time
        ''' </summary>
        ''' <param name="source"> COverTime : Source</param>
        ''' <param name="dest">COverTime : Destination</param>
        ''' <returns>Result</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' The password and its enable flag are copied as they are, with no conversion.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
