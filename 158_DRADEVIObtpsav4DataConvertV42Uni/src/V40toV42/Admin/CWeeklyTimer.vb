' Copies a V40 weekly-timer admin setting into its V42 counterpart, one field at a time.
' ConvertItem fills the destination and passes work to three helpers: the schedule list goes to
' ConvertList, and the lunch and overtime parts go to ConvertLunchTime and ConvertOverTime. Each
' Item-style function takes a ByRef destination and creates it when it is Nothing. Because of
' this, a caller's existing V42 object is filled in place rather than replaced. The functions are
' Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Namespace V40toV42.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimer
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>settingŒ²‹xŠÔİ’è</returns>
        ''' <remarks>settingŒ²‹xŠÔİ’èğƒfer—ˆ</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                     ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, the caller's variable also ends up pointing at the newly
            ' created object.
            If dest Is Nothing Then dest = New DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty V42 collection, which matches what
                ' ConvertList would return for zero items. A Nothing source list is not checked
                ' here and would throw.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Else
                    ' The result is always a new collection, so any settings already held in
                    ' dest's list are discarded rather than merged.
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime is passed as the destination, so an existing V42
                ' lunch-time object is reused and filled. VB copies a ByRef property argument
                ' back, and the returned value is assigned as well.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' dest.Permission is used with no Nothing check, so the V42 object must already
                ' carry a Permission instance. Only the two print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingList
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>setting</returns>
        ''' <remarks>setting^</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each source item yields one new V42 setting, added in index order. For example, a
            ' source with 3 items gives 3 settings in the same order.
            Dim index As Integer = 0
            Dim dst As New CWeeklyTimerSettingCollection
            Dim ws As CWeeklyTimerSetting
            For index = 0 To source.Count - 1
                ws = New CWeeklyTimerSetting
                With ws
                    .IsEnable = source.Item(index).IsEnable
                    .Week = source.Item(index).Week
                    ' OnTime and OffTime of the new setting are written into directly, so they
                    ' must already exist on a freshly constructed CWeeklyTimerSetting.
                    With .OnTime
                        .Enable = source.Item(index).OnTime.Enable
                        .GmtDirection = source.Item(index).OnTime.GmtDirection
                        .Hour = source.Item(index).OnTime.Hour
                        .Minute = source.Item(index).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(index).OffTime.Enable
                        .GmtDirection = source.Item(index).OffTime.GmtDirection
                        .Hour = source.Item(index).OffTime.Hour
                        .Minute = source.Item(index).OffTime.Minute
                    End With
                End With
                dst.Add(ws)
            Next

            Return dst
        End Function

        ''' <summary>
        ''' CLunchTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>LunchTimeİ’è</returns>
        ''' <remarks>LunchTimeİ’èğƒfer—ˆ</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                     ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The same reuse-or-create rule as ConvertItem applies. OnTime and OffTime each copy
            ' the same four fields.
            If dest Is Nothing Then dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' COverTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>OverTimeİ’è</returns>
        ''' <remarks>OverTimeİ’èğƒfer—ˆ</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                     ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The password is copied as it stands, together with its enable flag.
            If dest Is Nothing Then dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class

End Namespace
