' Copies the administrator weekly timer settings from the V40 data objects into their V511s
' counterparts. ConvertItem is the entry point: it fills the top-level object and hands the
' per-day schedule list, the lunch-time window and the overtime settings to ConvertList,
' ConvertLunchTime and ConvertOverTime. The item-level methods take the destination ByRef and
' create it when it is Nothing. Callers can therefore pass an existing V511s object to overwrite
' in place, or pass Nothing and use the return value.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Namespace V40toV511s.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a new object created here also replaces the caller's variable.
        ''' Source and its list, Permission, LunchTime and OverTime members must not be Nothing,
        ''' since each is read without a check.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a fresh empty collection, and otherwise ConvertList
                ' builds a new one, so the destination never keeps entries from its previous list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed as the destination so an existing object is
                ' updated in place; if it is Nothing, ConvertLunchTime creates one, and the result
                ' is assigned back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so the destination must already hold a
                ' Permission instance; only the two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intOriginCnt As Integer = 0
            Dim oList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim oItem As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Builds each V511s setting one-to-one in source order, so a source with 3 entries
            ' yields 3 items at indexes 0 to 2. On and off times copy the enable flag, GMT
            ' direction, hour and minute as they are, with no range check.
            For intOriginCnt = 0 To source.Count - 1
                oItem = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With oItem
                    .IsEnable = source(intOriginCnt).IsEnable
                    .Week = source(intOriginCnt).Week
                    With .OnTime
                        .Enable = source(intOriginCnt).OnTime.Enable
                        .GmtDirection = source(intOriginCnt).OnTime.GmtDirection
                        .Hour = source(intOriginCnt).OnTime.Hour
                        .Minute = source(intOriginCnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source(intOriginCnt).OffTime.Enable
                        .GmtDirection = source(intOriginCnt).OffTime.GmtDirection
                        .Hour = source(intOriginCnt).OffTime.Hour
                        .Minute = source(intOriginCnt).OffTime.Minute
                    End With
                End With
                oList.Add(oItem)
            Next
            Return oList
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' An existing destination is reused, so any field not written below keeps its value.
            ' OnTime and OffTime must already exist on dest, because they are written without
            ' being created here.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
            ' As in ConvertLunchTime, an existing destination is updated in place and returned.
            ' The password and its enable flag are copied unchanged.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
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
