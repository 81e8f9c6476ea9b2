' Copies a weekly timer setting from the V55 data object model into the V34 model, field by field.
' ConvertItem is the entry point. It fills or creates the V34 timer, hands the schedule list to
' ConvertList, and passes the lunch and overtime parts to ConvertLunchTime and ConvertOverTime.
' For those two it passes the destination's existing child objects, so they are updated in place
' when present. No method checks the source or its children for Nothing, so callers must pass a
' fully populated V55 object.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent

Namespace V55toV34.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Writes into dest when the caller supplies one, otherwise creates it. Because dest is ByRef,
    ''' the caller's variable also receives the new instance, and the same object is returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

        If (dest Is Nothing) Then
            dest = New DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            .IsEnable = source.IsEnable

            ' Both branches assign a new collection, so any entries an existing dest held are
            ' discarded. The empty case only skips the loop that ConvertList would run.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' The current .LunchTime is passed as the ByRef target. An existing child object is
            ' updated in place, and a missing one is created and assigned back through the return
            ' value.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not allocated here, so dest must already hold one. Only FaxPrint and
            ' PcPrint are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new V34 collection with one new setting per source entry, in the same index order.
    ''' For example, source entries at indexes 0, 1 and 2 become three items added in that order.
    ''' sourceList must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim item As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            ' A new item is created on each pass. Its OnTime and OffTime objects are written
            ' through without being created here, so the V34 setting must already provide them.
            item = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With item
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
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
            dest.Add(item)
        Next i

        Return dest
    End Function

    ''' <summary>
    ''' Uses the same fill-or-create pattern as ConvertItem. The on and off times are copied value
    ''' by value into the destination's own OnTime and OffTime objects, which must already exist.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If (dest Is Nothing) Then
            dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Uses the same fill-or-create pattern. The enable flag and both password fields are copied
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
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
