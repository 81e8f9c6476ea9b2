' Copies a weekly timer setting from the V345 data object into the V612 one, field by field.
' ConvertItem is the entry point: it fills or creates the destination, rebuilds the list of timer
' entries through ConvertList, and hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, which follow the same create-if-Nothing pattern. No state is kept between
' calls; each method reads only its source argument and writes only its destination.
Namespace V345toV612.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Because dest is ByRef, a caller that passes a Nothing variable gets it replaced by the newly
    ''' created object. A non-Nothing dest is updated in place, so any of its members not written
    ''' here keep their earlier values. The same object is also returned, so callers may use either.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The timer list is replaced rather than merged: both branches give dest a fresh
            ' collection, so entries dest held before are dropped.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current dest.LunchTime is passed ByRef so an existing object is reused. VB
            ' copies the property into a temporary and writes it back after the call, and the
            ' returned object is then assigned again, so both paths leave the same object in
            ' place.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the two print permission flags are copied, onto the Permission object dest
            ' already holds.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V612 collection with one entry per source entry, in the same order; a source
    ''' with zero entries gives an empty collection. Each entry's OnTime and OffTime are copied
    ''' member by member: enable flag, GMT direction, hour and minute.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        Dim rtnWeekCollection As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim item As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            ' A new item is created on every pass so that each added entry is a separate object.
            item = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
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
            rtnWeekCollection.Add(item)
        Next
        Return rtnWeekCollection
    End Function

    ''' <summary>
    ''' Same pattern as ConvertItem: creates dest if it is Nothing, then copies the enable flag and
    ''' the OnTime and OffTime values member by member.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag and both password settings; the password value is passed through
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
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
