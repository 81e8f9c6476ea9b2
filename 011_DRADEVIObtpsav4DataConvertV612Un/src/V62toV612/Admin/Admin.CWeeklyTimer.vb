Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V62toV612.Common
Namespace V62toV612.Admin
''' <summary>
''' Convert Class For Admin.CWeeklyTimer
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert from V62 item to V612 item, if dest item is null, create new
    ''' </summary>
    ''' <param name="source">Item that want to convert</param>
    ''' <param name="dest">Item after convert</param>
    ''' <returns>Object CWeeklyTimer after convert</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef, so a new object made here is also handed back to the caller's variable.
        ' The same object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches replace dest's list, so entries already on dest are never kept. An
            ' empty source list gives a fresh empty collection.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the current value lets an existing LunchTime be updated in place. When it is
            ' Nothing, a new one is built and stored through the ByRef write-back and the return
            ' value.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not checked for Nothing here, so dest must already carry one.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Convert from V62 list item to V612 list item
    ''' </summary>
    ''' <param name="sourceList">List item that want to convert</param>
    ''' <returns>List after convert</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Declare variables.
        Dim loopIndex As Integer = 0
        Dim loopList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim result As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Assign value
        For loopIndex = 0 To sourceList.Count - 1
            ' Each entry gets its own new setting, so converted entries never share an object.
            loopList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With loopList
                .IsEnable = sourceList(loopIndex).IsEnable
                .Week = sourceList(loopIndex).Week
                ' OnTime and OffTime are filled field by field, so a new setting must already hold
                ' non-null OnTime and OffTime objects.
                With .OnTime
                    .Enable = sourceList(loopIndex).OnTime.Enable
                    .GmtDirection = sourceList(loopIndex).OnTime.GmtDirection
                    .Hour = sourceList(loopIndex).OnTime.Hour
                    .Minute = sourceList(loopIndex).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(loopIndex).OffTime.Enable
                    .GmtDirection = sourceList(loopIndex).OffTime.GmtDirection
                    .Hour = sourceList(loopIndex).OffTime.Hour
                    .Minute = sourceList(loopIndex).OffTime.Minute
                End With
            End With
            ' Entries are added in source order, and duplicates are kept as they are.
            result.Add(loopList)
        Next
        Return result
    End Function
    ''' <summary>
    ''' Convert from V62 item to V612 item, if dest item is null, create new
    ''' </summary>
    ''' <param name="source">Item that want to convert</param>
    ''' <param name="dest">Item after convert</param>
    ''' <returns>Object CLunchTime after convert</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Convert from V62 item to V612 item, if dest item is null, create new
    ''' </summary>
    ''' <param name="source">Item that want to convert</param>
    ''' <param name="dest">Item after convert</param>
    ''' <returns>Object COverTime after convert</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied exactly as stored, with no change.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
