' Copies a V345 weekly power timer setting into its V71 counterpart, field by field. ConvertItem
' is the entry point. It fills or creates the destination, hands the per-day schedule list to
' ConvertList, and hands the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime.
' Each of those follows the same fill-or-create pattern on a ByRef destination. No value is
' transformed on the way, so hours, minutes and GMT direction keep their source values and must
' mean the same thing in both versions.
Imports DRADEVIO.bt.psa.v4.DataConvertV23.Plugin.Utility.DataConverter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common

Namespace V345toV71.Admin

    Public Class CWeeklyTimer

#Region " Methods "

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>CWeeklyTimer</returns>
        ''' <remarks>CWeeklyTimer</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Callers may pass an existing V71 object to update in place, or Nothing. Because dest
            ' is ByRef, a newly created object also reaches the caller, and the same object is
            ' returned.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable

                ' Revision 2020/12/2 [Monkey No.VI-014] >>> START
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' Revision 2020/12/2 [Monkey No.VI-014] <<< END
                    .WeeklyTimerSettingList = Admin.CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The current LunchTime is passed ByRef, so an existing object is updated and
                ' kept, while Nothing makes ConvertLunchTime build a new one. Assigning the return
                ' value stores whichever object results. OverTime on the next line follows the
                ' same rule.
                .LunchTime = Admin.CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = Admin.CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two permission flags are copied. They go into the Permission object
                ' that dest already holds, since none is created here.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="sourceList">sourceList</param>
        ''' <returns>WeeklyTimerSettingList</returns>
        ''' <remarks>WeeklyTimerSettingList</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new V71 collection with one new setting per source entry, in the same
            ' order, so index i in the result matches index i in the source; three source entries,
            ' for example, give a three-entry list.
            Dim i As Integer = 0
            Dim destList As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                Dim timerSetting As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                timerSetting.IsEnable = sourceList(i).IsEnable
                timerSetting.Week = sourceList(i).Week
                With timerSetting
                    ' The on and off times are written into the objects the new setting already
                    ' exposes. Each keeps its enable flag, GMT direction, hour and minute
                    ' unchanged.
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
                destList.Add(timerSetting)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Convert LunchTime
        ''' </summary>
        ''' <param name="source">source</param>
        ''' <param name="dest">dest</param>
        ''' <returns>LunchTime</returns>
        ''' <remarks>LunchTime</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same fill-or-create contract as ConvertItem: an existing destination is overwritten
            ' field by field, and Nothing is replaced by a new instance.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' OnTime and OffTime must already exist on dest, because their fields are set
                ' without creating them.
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
        ''' Convert OverTime
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>OverTime</returns>
        ''' <remarks>OverTime</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Follows the same fill-or-create rule, and copies the overtime flags and password
            ' exactly as stored in the source.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
