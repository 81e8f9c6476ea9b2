' Converts a weekly timer admin setting from the V74 data model into the V32 model. ConvertItem is
' the entry point. It fills or creates the V32 object and rebuilds its schedule list through
' ConvertList. It passes the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, which fill the V32 sub-objects already on the destination or create them when
' they are Nothing. Every field is copied one to one with no value mapping; only the object graph
' is rebuilt.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine

Namespace V74toV32.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Returns dest filled from source. Because dest is ByRef, a caller passing Nothing also gets
    ''' the new object back in its own variable. source, its WeeklyTimerSettingList and its
    ''' Permission are read without checks, so they must be set.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

        If (dest Is Nothing) Then
            dest = New DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest

            .IsEnable = source.IsEnable

            ' Both branches give the destination a fresh collection, so any entries it held before
            ' are dropped, not merged. With zero source entries the result is simply empty.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is passed in so that it is updated in place when
            ' present. The return value is assigned back so that a newly created object is kept.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function


    'Weekly Timer Setting List
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Builds one new V32 item per source entry in the same order, so 7 source entries give
        ' items at indices 0 to 6. sourceList must not be Nothing.
        Dim intIndex As Integer = 0
        Dim returnList As New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim destItem As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For intIndex = 0 To sourceList.Count - 1

            destItem = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            destItem.IsEnable = sourceList(intIndex).IsEnable

            destItem.Week = sourceList(intIndex).Week

            'WeeklyTimerSetting OnTime
            With destItem.OnTime
                ' OnTime and OffTime are filled field by field on the objects the new item
                ' exposes, not replaced.
                .Enable = sourceList(intIndex).OnTime.Enable
                .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                .Hour = sourceList(intIndex).OnTime.Hour
                .Minute = sourceList(intIndex).OnTime.Minute
            End With

            'WeeklyTimerSetting OffTime
            With destItem.OffTime
                .Enable = sourceList(intIndex).OffTime.Enable
                .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                .Hour = sourceList(intIndex).OffTime.Hour
                .Minute = sourceList(intIndex).OffTime.Minute
            End With

            returnList.Add(destItem)
        Next

        Return returnList

    End Function


    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same ByRef pattern as ConvertItem: an existing lunch-time object is overwritten in
        ' place, otherwise a new one is created and returned.
        If (dest Is Nothing) Then
            dest = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If

        With dest
            .IsEnable = source.IsEnable
            'LunchTime OnTime
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With

            'LunchTime OffTime
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With

        End With

        Return dest

    End Function

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If

        ' The password and its enable flag are copied exactly as they are, with no re-encoding
        ' between the two models.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest

    End Function

End Class
End Namespace
