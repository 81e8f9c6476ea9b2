' Copies a V42 weekly-timer admin setting into the V53 object model, field by field, without
' changing any values. ConvertItem is the entry point: it fills or creates the destination, hands
' the schedule list to ConvertList, and hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime. Each result is written back onto the destination. The
' helpers are public and can also be called on their own. Each ByRef variant creates its
' destination when given Nothing and returns the same object it filled.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V42toV53.Common

Namespace V42toV53.Admin

Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert From CWeeklyTimer V42 To V53
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Passing Nothing gives the caller a fresh V53 object. Otherwise the caller's object is
        ' updated in place and also returned, so any field not set below keeps its existing value.
        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets its own new empty collection, which is what ConvertList
            ' would produce anyway. Either branch replaces the destination's list rather than
            ' merging into it.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime is passed as the destination, so an existing V53 lunch-time
            ' object is reused and only a missing one is created. OverTime on the next line
            ' follows the same rule.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the fax and PC print permissions are carried over, and they are written into
            ' the destination's existing Permission object, not a new one.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Convert From CWeeklyTimerSettingCollection V42 To V53
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim timer As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim collection As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Builds a new V53 entry for each source entry in the same order, so index i in the result
        ' matches index i in the source; for example, three source entries give a three-item
        ' collection.
        For i = 0 To sourceList.Count - 1
            timer = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With timer
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' On and off times are copied part by part (enable flag, GMT direction, hour,
                ' minute) onto the time objects the new setting already holds, with no range
                ' checks or conversion.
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
            collection.Add(timer)
        Next
        Return collection

    End Function

    ''' <summary>
    ''' Convert From CLunchTime V42 To V53
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' LunchTime On
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            ' LunchTime Off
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
    ''' Convert From COverTime V42 To V53
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        If (dest Is Nothing) Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            ' The overtime password and its enable flag are copied as they are, with no
            ' re-encoding.
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function


End Class

End Namespace
