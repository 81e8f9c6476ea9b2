' Converts a weekly timer admin setting from the V345 data objects into the V53 ones. ConvertItem
' is the entry point. It fills a destination object, rebuilds the timer list through ConvertList,
' and hands the destination's existing lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime so they are filled in place. Every method is Shared and keeps no state. Each
' Convert method both updates its ByRef destination and returns that same reference.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V345toV53.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' The source must not be Nothing, and neither may its WeeklyTimerSettingList, LunchTime,
    ''' OverTime or Permission, because each is read without a check. When dest is Nothing a new
    ''' object is created, and because dest is ByRef the caller's variable receives it as well as
    ''' the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer


        If (dest Is Nothing) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If


        With dest

            .IsEnable = source.IsEnable

            ' Both branches give dest a new collection, so entries already in the destination list
            ' are discarded rather than merged. An empty source ends as an empty list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the current LunchTime lets ConvertLunchTime overwrite an existing instance
            ' or create one when it is Nothing; the assignment keeps whichever comes back.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest must already hold a Permission object; only
            ' the fax and PC print flags are carried over.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint

        End With

        Return (dest)
    End Function

    ''' <summary>
    ''' Builds a new V53 collection with one freshly created setting per source entry, in the same
    ''' order. The new item's OnTime and OffTime are written into rather than assigned, so they must
    ''' already exist once the setting is constructed.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim Pos As Integer = 0
        Dim item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        returnValue = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' With Count 0 the range 0 To -1 runs no times and an empty collection comes back; with
        ' three entries, positions 0, 1 and 2 are copied.
        For Pos = 0 To sourceList.Count - 1
            item = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList.Item(Pos).IsEnable
                .Week = sourceList.Item(Pos).Week
                With .OnTime
                    .Enable = sourceList.Item(Pos).OnTime.Enable
                    .GmtDirection = sourceList.Item(Pos).OnTime.GmtDirection
                    .Hour = sourceList.Item(Pos).OnTime.Hour
                    .Minute = sourceList.Item(Pos).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(Pos).OffTime.Enable
                    .GmtDirection = sourceList.Item(Pos).OffTime.GmtDirection
                    .Hour = sourceList.Item(Pos).OffTime.Hour
                    .Minute = sourceList.Item(Pos).OffTime.Minute
                End With
            End With
            returnValue.Add(item)
        Next

        Return (returnValue)
    End Function

    ''' <summary>
    ''' Follows the same destination rule as ConvertItem. It copies the enable flag, and for both
    ''' the on and off time it copies the enable flag, GMT direction, hour and minute unchanged.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime


        If (dest Is Nothing) Then

            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        Return (dest)
    End Function

    ''' <summary>
    ''' Copies the enable flag, password and password-enable flag as they are; a Nothing dest is
    ''' replaced by a new instance.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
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
