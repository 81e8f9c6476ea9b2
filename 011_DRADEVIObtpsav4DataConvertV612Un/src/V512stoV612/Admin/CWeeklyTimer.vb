' Converts a V512 permanent weekly-timer admin setting into its V612 form by copying values field
' by field. ConvertItem is the entry point. It fills the caller's destination, or creates one when
' that is Nothing, and passes the schedule list to ConvertList. It passes the lunch-time and
' overtime parts to ConvertLunchTime and ConvertOverTime, which likewise fill an existing
' destination or make a new one. Nothing is validated or transformed: weekday, hour, minute, GMT
' direction and password values pass through unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Temporary
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Namespace V512stoV612.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' Because dest is ByRef, a caller that passes a Nothing variable gets it set to the new
        ''' instance as well as receiving it as the return value. A non-Nothing dest is overwritten
        ''' in place and keeps any members this method does not touch.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The schedule list is always replaced, never merged, so entries already in dest
                ' are dropped. An empty source gives a fresh empty collection, and any other
                ' source gets a new collection from ConvertList. The source list must not be
                ' Nothing, because Count is read first.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing dest's current LunchTime lets ConvertLunchTime fill that object when it
                ' exists. When it is Nothing, a new one is made and assigned back here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is written through rather than created, so dest must already hold a
                ' Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function


        Public Shared Function ConvertList(ByVal sourceList As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim dest As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim sub_dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Builds one new setting per source entry in index order, so a three-entry source
            ' yields a three-entry result in the same order.
            For i = 0 To sourceList.Count - 1
                sub_dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With sub_dest
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime are filled in place on the objects the new setting
                    ' already holds.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                dest.Add(sub_dest)
            Next
            Return dest
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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


        Public Shared Function ConvertOverTime(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied as stored, with no change of form.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
