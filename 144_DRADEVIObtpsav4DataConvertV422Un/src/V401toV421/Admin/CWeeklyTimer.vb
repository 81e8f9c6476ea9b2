' Converts weekly timer settings from V401 to V421. ConvertItem copies the enable flag and the
' permission flags itself. It replaces the per-day setting list through ConvertList and delegates
' the lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime. Each of these
' accepts an existing destination or Nothing, and it creates a new object when given Nothing. Any
' ByRef dest that starts as Nothing is assigned the new object, so the caller's variable ends up
' pointing to the returned instance.
Option Explicit On
Option Infer Off
Option Strict On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter


Namespace V401toV421.Admin
Public Class CWeeklyTimer
#Region "Method Area"

    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Unlike the IP filtering converter, the list is always replaced, not appended to, so
            ' settings already in an existing dest are discarded; an empty source gives an empty
            ' list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The existing LunchTime is passed ByRef. Because it is a property, VB copies it in
            ' and writes it back after the call, and the returned object is then assigned again,
            ' so a Nothing value is replaced by a new instance.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            ' Overtime follows the same pattern as lunch time, so a missing overtime block on dest
            ' is created rather than left as Nothing.
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            '■パーミッション設定
            With .Permission
                ' Only FaxPrint and PcPrint are carried over for permissions.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim destList As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objItem As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        ' Builds one new item per source item in index order; for example, three source settings
        ' yield three items at positions 0 to 2. Week, hour and minute values are copied without
        ' range checks.
        For index = 0 To sourceList.Count - 1
            objItem = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With objItem
                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week
                ' On and off times copy the same four fields, including GmtDirection, so the time
                ' reference stays as it was in the source.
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
            destList.Add(objItem)
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Copies the enable flag and the on and off times field by field into dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            ' The password and its enable flag are copied unchanged.
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
