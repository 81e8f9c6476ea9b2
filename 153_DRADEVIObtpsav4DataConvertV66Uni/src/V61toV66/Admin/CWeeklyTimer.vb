' Converts a weekly timer admin setting from the V61 data model to the V66 one by copying each
' field across. ConvertItem is the entry point: it fills or creates the destination, hands the
' schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime, and copies the permission flags itself. Each helper that takes a ByRef dest
' fills an object the caller already has and creates a new one only when given Nothing, so nested
' objects can be filled in place. No value is transformed; the V66 objects receive the V61 values
' unchanged.
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common

Namespace V61toV66.Admin
Public Class CWeeklyTimer

    'Convert Function
    'DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer => DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
    ''' <summary>
    ''' Convert CWeeklyTimer data
    ''' </summary>
    ''' <param name="source">source data</param>
    ''' <param name="dest">destination data</param>
    ''' <returns>CWeeklyTimer</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                        ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so when it arrives as Nothing the new object is written back to the
        ' caller's variable as well as returned.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If
        With dest
            .IsEnable = source.IsEnable

            ' An empty source list yields a fresh empty V66 collection; a non-empty one is rebuilt
            ' item by item, replacing whatever collection dest held before.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current V66 LunchTime is passed as the destination, so an object already set up
            ' by the V66 constructor is filled in place; only if it is Nothing does the helper
            ' create one, and the result is stored back either way. OverTime on the next line
            ' follows the same rule.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is filled field by field rather than replaced, which relies on dest
            ' already carrying a Permission object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    'Convert Function
    'DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection => DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    ''' <summary>
    ''' Convert WeeklyTimerSetting LIST
    ''' </summary>
    ''' <param name="sourceList">source list data</param>
    ''' <returns>CWeeklyTimerSettingCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim iIndex As Integer = 0
        Dim outputList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        ' Builds a new V66 collection with one fresh item per source entry, keeping source order:
        ' three V61 settings give three V66 settings at positions 0, 1 and 2.
        For iIndex = 0 To sourceList.Count - 1
            Dim tmpItem As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With tmpItem
                .IsEnable = sourceList(iIndex).IsEnable
                .Week = sourceList(iIndex).Week

                ' OnTime and OffTime are filled in place, so each new V66 setting must already
                ' hold both time objects after construction.
                With .OnTime
                    .Enable = sourceList(iIndex).OnTime.Enable
                    .GmtDirection = sourceList(iIndex).OnTime.GmtDirection
                    .Hour = sourceList(iIndex).OnTime.Hour
                    .Minute = sourceList(iIndex).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(iIndex).OffTime.Enable
                    .GmtDirection = sourceList(iIndex).OffTime.GmtDirection
                    .Hour = sourceList(iIndex).OffTime.Hour
                    .Minute = sourceList(iIndex).OffTime.Minute
                End With

            End With
            outputList.Add(tmpItem)

        Next

        Return outputList

    End Function

    'Convert Function
    'DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime => DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
    ''' <summary>
    ''' Convert Lunchtime setting
    ''' </summary>
    ''' <param name="source">source data</param>
    ''' <param name="dest">destination data</param>
    ''' <returns>CLunchTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                        ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' A Nothing dest is replaced by a new object, which the caller also receives through the
        ' ByRef parameter.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

    'Convert Function
    'DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime => DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
    ''' <summary>
    ''' Convert OverTime setting
    ''' </summary>
    ''' <param name="source">source data</param>
    ''' <param name="dest">destination data</param>
    ''' <returns>COverTime</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If
        ' The password and its enable flag are copied exactly as they are, with no check or
        ' re-encoding.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
