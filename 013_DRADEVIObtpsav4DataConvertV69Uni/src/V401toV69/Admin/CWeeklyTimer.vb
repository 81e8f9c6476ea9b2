' Copies a v401 weekly-timer admin setting into the v69 object model, field by field. ConvertItem
' fills the destination and hands the schedule list, lunch time and overtime to ConvertList,
' ConvertLunchTime and ConvertOverTime. It copies the two print permissions itself. ConvertItem,
' ConvertLunchTime and ConvertOverTime share one pattern: a Nothing destination is created and
' written back through ByRef, an existing one is overwritten in place, and that same object is
' returned. ConvertList always builds a fresh collection, so the destination's previous schedule
' entries are dropped.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace V401toV69.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            ' null implies a call from another Converter, else it calls from the main converter
            If (dest Is Nothing) Then
                dest = New DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The double negative means "count is zero": an empty source list gets a new empty
                ' collection without calling ConvertList. Either way the destination's old list is
                ' replaced, never merged.
                If Not source.WeeklyTimerSettingList.Count <> 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed, so an existing object is updated
                ' in place; if it is Nothing, ConvertLunchTime creates one and the result is
                ' assigned back.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission has no helper: FaxPrint and PcPrint are written into the Permission
                ' object the destination already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds a new v69 collection with one new setting for each source entry, in the same
        ''' order. The source list is only read. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim list As New CWeeklyTimerSettingCollection
            Dim value As CWeeklyTimerSetting

            For index = 0 To sourceList.Count - 1
                value = New CWeeklyTimerSetting
                With value
                    .IsEnable = sourceList.Item(index).IsEnable
                    .Week = sourceList.Item(index).Week
                    ' On and off times are copied unchanged (enable flag, GMT direction, hour,
                    ' minute), with no range check or time-zone adjustment.
                    With .OnTime
                        .Enable = sourceList.Item(index).OnTime.Enable
                        .GmtDirection = sourceList.Item(index).OnTime.GmtDirection
                        .Hour = sourceList.Item(index).OnTime.Hour
                        .Minute = sourceList.Item(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(index).OffTime.Enable
                        .GmtDirection = sourceList.Item(index).OffTime.GmtDirection
                        .Hour = sourceList.Item(index).OffTime.Hour
                        .Minute = sourceList.Item(index).OffTime.Minute
                    End With
                End With
                list.Add(value)
            Next

            Return list
        End Function
        ''' <summary>
        ''' The lunch break's enable flag and its on/off times are copied the same way as a weekly
        ''' entry.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            ' null implies a call from another Converter, else it calls from the main converter
            If (dest Is Nothing) Then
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            ' null implies a call from another Converter, else it calls from the main converter
            If (dest Is Nothing) Then
                dest = New COverTime()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over as-is, alongside its separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
