' Converts a V53 weekly timer setting into its V421 counterpart by copying each value into the
' V421 object model. ConvertItem is the entry point: it fills or creates the destination, passes
' the setting list to ConvertList, and passes the lunch and overtime sections to ConvertLunchTime
' and ConvertOverTime. Every method except ConvertList follows the same pattern: it reuses a
' destination passed ByRef, or creates one when it is Nothing, and returns it. Every method is
' Shared and works only on its arguments, so calls share no state.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common

Namespace V53toV421.Admin


    Public Class CWeeklyTimer

        ''' <summary>Convert WeeklyTimer from V53 to V421</summary>
        ''' <param name="source">Object convert from</param>
        ''' <param name="dest">Object convert to</param>
        ''' <returns>CWeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A caller may pass an existing V421 object to be filled in place; when none is given,
            ' a new one is built. Either way the same reference is written back through dest and
            ' also returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The source list is read through Count, so it must not be Nothing. An empty list
                ' yields a fresh empty collection instead of a converted one, and any list already
                ' on dest is replaced in both cases.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' dest.LunchTime is passed ByRef, so an existing lunch object is updated in place
                ' and a missing one is created; the result is then stored back on dest. Overtime
                ' below is handled the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, dest.LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, dest.OverTime)

                ' Permission is written into rather than replaced, so the destination must already
                ' hold a Permission object when this runs.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>Convert WeeklyTimerSettingList from V53 to V421</summary>
        ''' <param name="sourceList">Object convert from</param>
        ''' <returns>CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Builds a new collection with one new setting per source entry, in the same order;
            ' for example, three source entries indexed 0 to 2 make the loop run three times and
            ' give three items.
            Dim Index As Integer = 0
            Dim _WeeklyTimerSettingList As New CWeeklyTimerSettingCollection
            Dim pWeeklyTimerSetting As CWeeklyTimerSetting

            For Index = 0 To sourceList.Count - 1
                pWeeklyTimerSetting = New CWeeklyTimerSetting

                With pWeeklyTimerSetting
                    .IsEnable = sourceList(Index).IsEnable
                    .Week = sourceList(Index).Week

                    ' On and off times are copied field by field into the time objects the new
                    ' setting already holds, because the source and destination times are
                    ' different V53 and V421 types.
                    With .OnTime
                        .Enable = sourceList(Index).OnTime.Enable
                        .GmtDirection = sourceList(Index).OnTime.GmtDirection
                        .Hour = sourceList(Index).OnTime.Hour
                        .Minute = sourceList(Index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(Index).OffTime.Enable
                        .GmtDirection = sourceList(Index).OffTime.GmtDirection
                        .Hour = sourceList(Index).OffTime.Hour
                        .Minute = sourceList(Index).OffTime.Minute
                    End With
                End With

                _WeeklyTimerSettingList.Add(pWeeklyTimerSetting)
            Next

            Return _WeeklyTimerSettingList
        End Function

        ''' <summary>Convert LunchTime from V53 to V421</summary>
        ''' <param name="source">Object convert from</param>
        ''' <param name="dest">Object convert to</param>
        ''' <returns>CLunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same reuse-or-create rule as ConvertItem; the on and off times are likewise copied
            ' field by field into objects that dest already holds.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        ''' <summary>Convert OverTime from V53 to V421</summary>
        ''' <param name="source">Object convert from</param>
        ''' <param name="dest">Object convert to</param>
        ''' <returns>COverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' Only the enable flag, the password and the password enable flag are carried over,
            ' each unchanged.
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
