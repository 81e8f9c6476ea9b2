' Converts a weekly on/off timer setting from the V50 data objects into the V53 ones by copying it
' field by field. ConvertItem is the entry point. It fills or creates the destination timer and
' replaces its schedule list through ConvertList. It passes the destination's existing lunch-time
' and overtime sub-objects to ConvertLunchTime and ConvertOverTime, which create one only when
' none exists. Each helper returns the object it filled and the caller assigns that back, so new
' and existing destinations go through the same path.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common


Namespace V50toV53.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' [Param] CWeeklyTimer オブジェクト
    ''' [Return] CWeeklyTimer オブジェクト
    ''' [Note] V4.0→4.1
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        ' 新規の場合
        If dest Is Nothing Then
            ' When the caller passes Nothing, a fresh V53 object is created, and because dest is
            ' ByRef the caller's variable now points at it too; members of an existing dest that
            ' are not assigned below keep their values.
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable


            ' Both branches put a new collection into dest, so entries already in the destination
            ' list are discarded rather than merged; an empty source gives an empty list either
            ' way.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the current LunchTime lets an existing sub-object be updated in place; only
            ' a missing one is replaced by a new instance, and the returned object is assigned
            ' back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not rebuilt; its two print flags are written onto whatever Permission
            ' object dest already holds.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return dest

    End Function

    ''' <summary>
    ''' [Param] CWeeklyTimerSettingCollection オブジェクト
    ''' [Return] CWeeklyTimerSettingCollection オブジェクト
    ''' [Note] V4.0→4.1
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim index As Integer = 0
        Dim ret As New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim ps_item As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Entries are copied in source order, one new V53 setting per source entry, so index 0 of
        ' the result matches index 0 of the source.
        For index = 0 To sourceList.Count - 1
            ps_item = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With ps_item
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                ' On and off times are copied as four raw values each, with no time zone shift or
                ' range check, so an hour or minute stays exactly as the source stored it.
                With .OnTime
                    .Enable = sourceList(index).OnTime.Enable
                    .GmtDirection = sourceList(index).OnTime.GmtDirection
                    .Hour = sourceList(index).OnTime.Hour
                    .Minute = sourceList(index).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(index).OffTime.Enable
                    .GmtDirection = sourceList(index).OffTime.GmtDirection
                    .Hour = sourceList(index).OffTime.Hour
                    .Minute = sourceList(index).OffTime.Minute
                End With
            End With
            ret.Add(ps_item)
        Next

        Return ret

    End Function

    ''' <summary>
    ''' [Param] CLunchTime オブジェクト
    ''' [Return] CLunchTime オブジェクト
    ''' [Note] V4.0→4.1
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' 新規の場合
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' [Param] COverTime オブジェクト
    ''' [Return] COverTime オブジェクト
    ''' [Note] V4.0→4.1
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        ' 新規の場合
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as stored, alongside its enable flag; nothing is checked or
            ' transformed here.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
