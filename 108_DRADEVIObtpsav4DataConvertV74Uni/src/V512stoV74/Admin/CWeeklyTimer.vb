' Copies a weekly on/off timer setting from the V512s admin data objects into the V74 ones.
' ConvertItem is the entry point: it copies the enable flag and rebuilds the per-day list through
' ConvertList. It passes the lunch-time and overtime children to ConvertLunchTime and
' ConvertOverTime, which fill an existing V74 object when given one and create one otherwise. The
' helpers share no state and can be called alone.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter
Namespace V512stoV74.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' When dest is Nothing a new V74 timer is created and written back through the ByRef
    ''' parameter, so the caller's variable and the return value are the same object. An existing
    ''' dest is updated in place and keeps any members this method does not touch.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable

            ' An empty source list gives a fresh empty collection, and otherwise ConvertList
            ' builds a new one. Either way the dest list is replaced, never merged with its old
            ' entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current dest child is passed by reference, so an existing lunch-time object is
            ' reused and filled in place, and only a missing one is created.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only the fax and PC print permissions are copied, into the Permission object dest
            ' already holds, so dest must have one by this point.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function
    'WeeklyTimerSetting
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim destList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Entries are copied in source order from index 0 to Count - 1, so three source days give
        ' a three-item list in the same order. Each new item's OnTime and OffTime are filled in
        ' place rather than assigned.
        For index = 0 To sourceList.Count - 1
            Dim addItem As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With addItem
                .IsEnable = sourceList.Item(index).IsEnable
                .Week = sourceList.Item(index).Week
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

            destList.Add(addItem)
        Next

        Return destList
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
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
