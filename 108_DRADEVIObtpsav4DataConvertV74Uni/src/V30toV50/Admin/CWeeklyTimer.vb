' Converts a v3 weekly timer setting into the v5 model by copying fields one by one. ConvertItem
' fills the caller's v5 object or a new one, rebuilds the schedule list through ConvertList, and
' hands the target's own lunch-time and overtime objects to ConvertLunchTime and ConvertOverTime
' to fill in place. No method tests the source for Nothing, so the source and each nested part it
' reads must exist.
Imports Microsoft.VisualBasic
Imports System

Namespace V30toV50.Admin
    Public Class CWeeklyTimer
#Region " Public Method "
        ''' <summary>
        ''' Returns the same reference it writes into dest. Target values it does not assign,
        ''' including the Permission object, carry over unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a newly created target is passed back to the caller.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source gives a new empty collection. ConvertList would give the same
                ' result, since its loop would run 0 To -1. The old list is replaced, never
                ' merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' VB passes the property ByRef through a temporary that is written back after the
                ' call. An existing lunch-time object is therefore filled in place, and a missing
                ' one is created and stored.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is never created here, so dest must already hold one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Builds a fresh collection in source order. For example, 3 source entries run indices 0
        ''' to 2 and give 3 new entries.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For intCount = 0 To sourceList.Count - 1
                ' One new object per pass keeps entries from sharing state. Its OnTime and OffTime
                ' are written but not created, so construction must supply them.
                Dim objData As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With objData
                    .IsEnable = sourceList.Item(intCount).IsEnable
                    .Week = sourceList.Item(intCount).Week
                    With .OnTime
                        .Enable = sourceList.Item(intCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OnTime.Hour
                        .Minute = sourceList.Item(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(intCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OffTime.Hour
                        .Minute = sourceList.Item(intCount).OffTime.Minute
                    End With
                End With
                destList.Add(objData)
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Fills dest in place and creates it only when Nothing. dest.OnTime and dest.OffTime must
        ''' already exist.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the password text and both flags unchanged, creating the target only when
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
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
