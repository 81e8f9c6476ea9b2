' Copies a weekly on/off timer setting from the V41 data object model into the V60 model, field by
' field. ConvertItem is the entry point. It fills an existing or new V60 object, hands the
' schedule list to ConvertList, and hands the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. For those two blocks it passes the destination's current sub-objects, so they
' are filled in place when present. Each helper creates its destination when given Nothing, writes
' it back through the ByRef parameter, and also returns it. The source objects are only read.
Imports KMDataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports KMDataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60
Namespace V41toV60.Admin
Public Class CWeeklyTimer
#Region " ConvertItem "

    Public Shared Function ConvertItem(ByVal source As KMDataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As KMDataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As KMDataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

        ' When the caller passes Nothing, a new V60 object is created, and because dest is ByRef
        ' the caller's variable then refers to it as well.
        If dest Is Nothing Then dest = New KMDataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list gets a new empty collection without calling ConvertList. In
            ' both branches the destination's previous list is replaced rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the current .LunchTime as dest lets the helper fill that object in place. If
            ' it is Nothing, a new one is built, and the assignment stores whichever object comes
            ' back.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so the V60 object must already hold a non-null
            ' Permission before these two print flags are written into it.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest
    End Function

    'Convert WeeklytimerList
    Public Shared Function ConvertList(ByVal sourceList As KMDataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer = 0
        ' Assigning to the function name sets the return value. The loop then appends one new V60
        ' entry per source entry in the same order, so a three-entry source yields a three-entry
        ' result indexed 0 to 2.
        ConvertList = New KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' For an empty source, Count - 1 is -1, so the body never runs and an empty collection is
        ' returned.
        For i = 0 To sourceList.Count - 1

            Dim objWeeklyTimer As New KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With objWeeklyTimer
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' OnTime and OffTime are written through With on the new entry, so its constructor
                ' must already create them. Enable, GMT direction, hour and minute are copied
                ' unchanged, with no range check or time-zone adjustment.
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With
            ConvertList.Add(objWeeklyTimer)
        Next

    End Function

    'Convert Lunchtime
    Public Shared Function ConvertLunchTime(ByVal source As KMDataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same pattern as ConvertItem: a Nothing dest is replaced by a new object, which the
        ' caller also receives through ByRef.
        If dest Is Nothing Then dest = New KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    'Convert Overtime
    Public Shared Function ConvertOverTime(ByVal source As KMDataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New KMDataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied as-is, with no re-encoding, alongside its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
#End Region
End Class
End Namespace
