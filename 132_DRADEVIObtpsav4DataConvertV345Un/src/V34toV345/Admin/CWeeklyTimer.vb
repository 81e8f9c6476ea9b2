' Converts the weekly timer admin setting from the V34 data object to the V345 one. ConvertItem is
' the entry point. It fills a destination that the caller supplies or that it creates, and hands
' the setting list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime, which use the same fill-or-create pattern. Only the fields named here are
' written, so a reused destination keeps whatever else it held.
Namespace V34toV345.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Dest is ByRef, so when the caller passes Nothing it gets the new object both through the
    ''' argument and through the return value. Source and its LunchTime, OverTime, Permission and
    ''' setting list are read without checks, so they must all be set.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gives a new empty collection. In both branches the destination
            ' list is replaced, not merged into.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the destination's own LunchTime lets an existing object be filled in place,
            ' while a Nothing one is replaced by a new instance; OverTime works the same way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Writes into the Permission object that dest already holds, and only the fax and PC
            ' print flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Builds a new collection with one fresh V345 setting per source entry, in source order, so
    ''' three source entries give three items at indices 0 to 2.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim destList As New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dc As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            dc = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dc
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' On and off times are copied field by field into the objects the new setting
                ' already holds, so the GMT direction stays paired with its hour and minute.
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
            destList.Add(dc)
        Next
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime _
    , ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
    As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime _
    , ByRef dest As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) _
    As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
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
