' Converts the weekly timer admin setting from the V612 data object to its V72 counterpart, field
' by field. ConvertItem drives the conversion: it copies the enable flag and the print permissions
' itself and hands the schedule list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The item converters share one pattern. When the ByRef dest
' is Nothing they allocate a new V72 object, then fill it from source, and the result is both
' returned and left in the caller's variable.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter

Namespace V612toV72.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' When the caller passes an existing V72 object it is filled in place, so any V72 member not
    ''' assigned here keeps its prior value. Source and its sub-objects are dereferenced directly,
    ''' so none of them may be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list yields a fresh empty V72 collection, which replaces whatever
            ' list dest held before.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Visual Basic passes the dest property ByRef by copying it in and writing the result
            ' back, and the return value is then assigned as well. A LunchTime that was Nothing
            ' therefore ends up as the newly allocated object.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Only FaxPrint and PcPrint are carried over into the existing Permission object of
            ' dest.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new V72 setting per source entry, in source order. The on
    ''' and off times are copied component by component (enable flag, GMT direction, hour, minute),
    ''' and an empty source gives an empty list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim m As Int32 = Nothing
        Dim destList As New CWeeklyTimerSettingCollection
        For m = 0 To sourceList.Count - 1
            Dim item As New CWeeklyTimerSetting
            With item
                .IsEnable = sourceList.Item(m).IsEnable
                .Week = sourceList.Item(m).Week
                With .OnTime
                    .Enable = sourceList.Item(m).OnTime.Enable
                    .GmtDirection = sourceList.Item(m).OnTime.GmtDirection
                    .Hour = sourceList.Item(m).OnTime.Hour
                    .Minute = sourceList.Item(m).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(m).OffTime.Enable
                    .GmtDirection = sourceList.Item(m).OffTime.GmtDirection
                    .Hour = sourceList.Item(m).OffTime.Hour
                    .Minute = sourceList.Item(m).OffTime.Minute
                End With
            End With
            destList.Add(item)
        Next

        Return destList
    End Function
    ''' <summary>
    ''' Uses the same in-place pattern as ConvertItem: the on and off times are written into the
    ''' existing OnTime and OffTime objects of dest rather than replaced.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        If dest Is Nothing Then dest = New CLunchTime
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
    ''' The password and its enable flag are copied unchanged along with the overtime enable flag.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        If dest Is Nothing Then dest = New COverTime
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
