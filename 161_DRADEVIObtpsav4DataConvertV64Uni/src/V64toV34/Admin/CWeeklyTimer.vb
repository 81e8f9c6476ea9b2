' Converts a V64 weekly timer admin setting into its V34 counterpart by copying field values into
' V34 objects. ConvertItem is the entry point: it fills the top-level timer itself and hands the
' schedule list to ConvertList and the lunch and overtime parts to ConvertLunchTime and
' ConvertOverTime. Each ByRef converter creates its V34 object only when given Nothing, writes
' into it in place and also returns it. Callers can therefore use either the argument or the
' return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Namespace V64toV34.Admin
Public Class CWeeklyTimer

#Region "Convert WeeklyTimer"
    Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, _
                             ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        ' A supplied dest is reused and overwritten field by field, so any V34 field with no V64
        ' counterpart keeps its previous value.
        If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer()
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list yields a new empty V34 collection, the same outcome ConvertList
            ' gives for zero items, so in both branches the destination list never keeps old
            ' entries.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If


            ' The current V34 sub-object is passed by reference and filled in place. Passing a
            ' property ByRef also writes the result back to it, and the assignment then stores the
            ' same object again.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not rebuilt; its two print flags are written onto the Permission
            ' object that dest already holds.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint
        End With
        Return dest
    End Function
    Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim destList As New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim item As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Entries are converted in index order, so the V34 list has the same count and order as
        ' the source; zero entries skip the loop entirely.
        For index = 0 To sourceList.Count - 1
            item = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                ' OnTime and OffTime are filled on the sub-objects the new setting already holds,
                ' not replaced, copying enable flag, GMT direction, hour and minute.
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
            destList.Add(item)
        Next
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                     ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Only a missing lunch time is created; an existing one has its enable flag and both
        ' on/off times overwritten field by field.
        If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, _
                     ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            ' The overtime password and its enable flag are copied as plain values with no
            ' transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
