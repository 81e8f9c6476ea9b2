' Copies a weekly on/off timer setting from the V345 data model into the V66 model. ConvertItem is
' the entry point: it fills the destination object, creating it when the caller passes Nothing,
' and hands the schedule list, lunch break and overtime parts to ConvertList, ConvertLunchTime and
' ConvertOverTime. Each helper builds or fills V66 objects field by field and never puts V345
' objects into the result.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter


Namespace V345toV66.Admin

Public Class CWeeklyTimer

    ''' <summary>
    ''' Fills dest in place and also returns it, so a caller may pass an existing V66 object to
    ''' update or Nothing to get a new one. Source and its sub-objects must be non-null because
    ''' every branch reads them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer _
                                 , ByRef dest As v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable

            ' An empty source list gives a fresh empty V66 collection. In both branches the
            ' destination's previous list is replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The destination's current LunchTime is handed in so it is updated in place when
            ' present. When it is Nothing the helper creates one, and the result is assigned back
            ' either way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only the fax and PC print flags of Permission are carried over. dest.Permission is
            ' expected to exist already, since it is not created here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one V66 entry per source entry, in the same order. For example,
    ''' three source entries yield three entries whose enable flag, weekday and on/off times
    ''' (enable, GMT direction, hour, minute) match. Each new entry's OnTime and OffTime are filled
    ''' through the objects its constructor provides.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim destList As New v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For index = 0 To sourceList.Count - 1
            destItem = New v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week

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
            destList.Add(destItem)
        Next
        Return destList
    End Function


    ''' <summary>
    ''' Follows the same fill-or-create pattern as ConvertItem. The on and off times are copied
    ''' field by field into the destination's existing OnTime and OffTime objects.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                , ByRef dest As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' Copies the overtime enable flag together with its password and password-enable flag into
    ''' dest, creating dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime _
                                 , ByRef dest As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime()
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
