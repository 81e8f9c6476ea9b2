' Copies a V74 weekly power timer setting into the V521 object model. ConvertItem is the entry
' point. It copies the enable flag, rebuilds the per-day list through ConvertList, and fills the
' lunch and overtime parts through ConvertLunchTime and ConvertOverTime. Each of those reuses the
' destination object it is given, or creates one when that is Nothing. All methods are shared and
' keep no state, and every value is copied field by field instead of sharing the source objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common

Namespace V74toV521.Admin
Public Class CWeeklyTimer

#Region " Convert DataObject "

    ''' <summary>
    ''' dest is ByRef, so a newly created object also reaches the caller's variable. When dest
    ''' already exists, members not written here keep their earlier values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer()
        With dest
            .IsEnable = source.IsEnable

            ' The V521 list is always replaced, never merged: an empty source gives a fresh empty
            ' collection, otherwise a freshly converted copy.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the existing .LunchTime lets the helper fill it in place, and assigning the
            ' result back keeps any object the helper had to create.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is written into, not replaced, so it must already exist on dest.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Returns a new collection with one V521 entry per source entry, in the same index order; for
    ''' example, three source days give entries 0 to 2. The on and off times are copied into the
    ''' nested objects that each new entry already holds.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0
        Dim dest As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        For i = 0 To sourceList.Count - 1 Step 1
            Dim WeeklyTimerSetting As New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            WeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
            WeeklyTimerSetting.Week = sourceList(i).Week
            With WeeklyTimerSetting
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
            dest.Add(WeeklyTimerSetting)
        Next

        Return dest
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime()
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
