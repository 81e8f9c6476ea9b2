' Converts a V345 weekly timer admin setting into its V611 form by copying each field across.
' ConvertItem drives the work. It fills or creates the destination, rebuilds the per-day setting
' list through ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two part converters follow the same pattern as ConvertItem: they fill the
' destination passed in, or create one when it is Nothing, so existing V611 objects are updated in
' place rather than replaced.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V345toV611.Common

Namespace V345toV611.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Because dest is ByRef, a caller that passes Nothing gets the newly created instance back in
    ''' its own variable as well as in the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list yields a fresh empty collection; otherwise the list is rebuilt
            ' from the source, so any settings dest already held are replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime of dest is passed in so an existing object is refilled; only
            ' when it is Nothing is a new one made and stored back on dest.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is updated member by member instead of being assigned, so both
            ' source.Permission and dest.Permission must already be set.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new setting per source item, in the same order; three
    ''' source entries give three settings at positions 0 to 2, and an empty source gives an empty
    ''' collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        ConvertList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim lob As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For index = 0 To sourceList.Count - 1
            lob = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With lob
                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week
                ' The on and off times are written into the objects the new setting already holds,
                ' copying the enable flag, GMT direction, hour and minute unchanged.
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
            ConvertList.Add(lob)
        Next

        Return ConvertList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        ' As in ConvertLunchTime, a Nothing dest is replaced by a new instance that reaches the
        ' caller through both the ByRef argument and the return value.
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password and its enable flag are copied unchanged.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
