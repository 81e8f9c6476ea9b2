' Copies a weekly timer setting from the V41 data object model into the V51 model, field by field.
' ConvertItem is the entry point. It fills or creates the V51 object, hands the schedule entries
' to ConvertList, and hands the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime.
' It passes the destination's existing sub-objects to those two methods so they are filled in
' place when present. Each method returns the object it wrote, and the ByRef ones also hand a
' newly created object back through the parameter.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V41tov51.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' dest is ByRef, so a caller that passes Nothing gets the new object both in its own variable
    ''' and as the return value. An existing dest is overwritten field by field rather than
    ''' replaced. source and its nested objects are read without any Nothing check, so they must all
    ''' exist.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V51.Device.AdminSetting.Permanent.CWeeklyTimer) As V51.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New V51.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' Both branches assign a new V51 collection, so entries already on dest are dropped
            ' and not merged. A non-empty source list is rebuilt entry by entry in ConvertList.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime is passed as dest so ConvertLunchTime fills the existing
            ' object. If LunchTime is Nothing, a new one is created and assigned here through the
            ' return value; OverTime on the next line is handled the same way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is used as found on dest and is not created here, so the V51 object must
            ' already hold one. Only the fax and PC print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Returns a new V51 collection with one new entry per source entry, in source order, so an
    ''' empty source gives an empty collection. Week, the enable flag, and the on and off times
    ''' (enable, GMT direction, hour, minute) are copied unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim CollectList As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        CollectList = New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim item As V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            item = New V51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are written through the new item's own sub-objects, so this
                ' relies on the V51 CWeeklyTimerSetting constructor creating them.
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
            CollectList.Add(item)
        Next
        Return CollectList
    End Function


    ''' <summary>
    ''' Follows the same pattern as ConvertItem: it reuses dest when given and creates one when it
    ''' is Nothing. Hour and minute values are copied as they are, with no range check.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As V41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V51.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New V51.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the overtime password and its enable flag unchanged, creating dest only when the
    ''' caller passes Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As V41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V51.Device.AdminSetting.Permanent.Parameter.COverTime) As V51.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New V51.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
