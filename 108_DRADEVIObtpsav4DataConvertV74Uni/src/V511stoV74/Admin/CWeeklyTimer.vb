' Converts a V511s weekly power timer setting into the V74 data object by copying values field by
' field. ConvertItem is the entry point: it creates the V74 object when the caller passes Nothing,
' fills the enable flag, rebuilds the schedule list through ConvertList, and then hands the lunch
' time and overtime parts to ConvertLunchTime and ConvertOverTime together with the destination's
' own sub-objects. Each of these three methods fills a ByRef destination and then returns it, so
' the returned object and the caller's variable refer to the same instance. No value is
' translated: enable flags, hours, minutes and GMT direction pass through unchanged.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Generic

Namespace V511stoV74.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Because dest is ByRef, a new object created when dest is Nothing is also written back to
        ''' the caller's variable, and that same reference is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then dest = New v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace the destination list rather than merging into it, so any
                ' entries dest held before are dropped. An empty source yields a fresh empty
                ' collection without calling ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime is passed as the ByRef destination, so an existing object
                ' is filled in place and a missing one is created by the helper. Assigning the
                ' result back keeps dest pointing at it. OverTime on the next line follows the
                ' same pattern.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is neither replaced nor created here: the two print flags are copied
                ' into the object that dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iIndex As Integer = 0
            Dim list As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Walks the source in index order, so the V74 list keeps the same order and count. A
            ' source with zero items never enters the loop and returns an empty collection.
            For iIndex = 0 To sourceList.Count - 1
                Dim item As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                item.IsEnable = sourceList.Item(iIndex).IsEnable
                item.Week = sourceList.Item(iIndex).Week
                With item
                    ' OnTime and OffTime are filled in place on the freshly constructed item, so
                    ' this relies on its constructor supplying both objects.
                    With .OnTime
                        .Enable = sourceList.Item(iIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OnTime.Hour
                        .Minute = sourceList.Item(iIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(iIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(iIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(iIndex).OffTime.Hour
                        .Minute = sourceList.Item(iIndex).OffTime.Minute
                    End With
                End With
                list.Add(item)
            Next

            Return list

        End Function
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same ByRef pattern as ConvertItem: a new object is created only when the
            ' caller passes Nothing, and otherwise the given object is overwritten field by field.
            If dest Is Nothing Then dest = New v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                ' The password is copied exactly as stored in the source, together with its
                ' separate enable flag.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
