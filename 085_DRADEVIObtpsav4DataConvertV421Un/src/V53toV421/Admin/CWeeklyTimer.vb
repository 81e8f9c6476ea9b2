' Produces a V421 weekly-timer setting from a V53 one. ConvertItem fills the top-level timer and
' writes the permission flags directly. It delegates the schedule list to ConvertList and the
' lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. Those two helpers create
' their target if it is Nothing, fill it, and return it, and ConvertItem assigns that result back
' onto the timer.
Namespace V53toV421.Admin
Public Class CWeeklyTimer
#Region "Convert(data)"
    ''' <summary>
    ''' Convert(Item)
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A Nothing target is replaced with a new timer; the ByRef parameter makes the caller see
        ' that same object, which is also the return value.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' If the source schedule is empty, a new empty V421 collection is assigned; otherwise
            ' ConvertList produces it. The old list on dest is dropped in either case, and the
            ' source list must not be Nothing.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing dest's current LunchTime lets ConvertLunchTime reuse it or create one, and
            ' the returned object is stored back. The OverTime line below works the same way.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' The two print flags go into the Permission object dest already has; no new
            ' Permission is made here.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Convert(collectionBase_List)
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Produces one V421 entry for each source entry, in the same order. With Count zero the
        ' loop from 0 to -1 is skipped and an empty collection is returned.
        Dim count As Integer = 0
        Dim dest As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For count = 0 To sourceList.Count - 1
            ' A new V421 entry is allocated per source index and filled with the week, the enable
            ' flag and the on and off time fields of that source entry.
            Dim sourceItem As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With sourceItem
                .IsEnable = sourceList(count).IsEnable
                .Week = sourceList(count).Week
                With .OnTime
                    .Enable = sourceList(count).OnTime.Enable
                    .GmtDirection = sourceList(count).OnTime.GmtDirection
                    .Hour = sourceList(count).OnTime.Hour
                    .Minute = sourceList(count).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(count).OffTime.Enable
                    .GmtDirection = sourceList(count).OffTime.GmtDirection
                    .Hour = sourceList(count).OffTime.Hour
                    .Minute = sourceList(count).OffTime.Minute
                End With
            End With
            dest.Add(sourceItem)
        Next

        Return dest
    End Function
    ''' <summary>
    ''' Convert(LunchTime)
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' A lunch-time object is created only for a Nothing target. The on and off times are then
        ' written into its existing sub-objects.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Convert(OverTime)
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Creates the overtime target if it is Nothing, then assigns the enable flag, password and
        ' password-enable flag without change.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region
End Class
End Namespace
