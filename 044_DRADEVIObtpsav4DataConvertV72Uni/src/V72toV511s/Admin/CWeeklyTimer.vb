' Copies a weekly timer administration setting from the V72 data object model into the V511s
' model, field by field. ConvertItem is the entry point: it fills or creates the destination
' timer, hands the per-day schedule list to ConvertList and the lunch and overtime sub-settings to
' ConvertLunchTime and ConvertOverTime, and copies the permission flags itself. Each helper with a
' ByRef Dest parameter creates the destination when it is Nothing, so the caller's variable ends
' up holding the same object that is returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V72toV511s.Admin
    Public Class CWeeklyTimer

        '---------------------------------------------------------------------------
        '   機能：タイマー設定
        '   引数：Source as DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
        '         Dest as DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
        '       
        '   戻値：CWeeklyTimer
        '       
        '   備考：
        '---------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(Source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                       ByRef Dest As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                       As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because Dest is ByRef, a newly created timer reaches the caller's variable as well
            ' as the return value; an existing Dest is updated in place, and any property not set
            ' below keeps its prior value.
            If Dest Is Nothing Then
                Dest = New DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With Dest
                .IsEnable = Source.IsEnable

                ' Both branches assign a new collection, so the list Dest held before is always
                ' replaced and never merged. ConvertList would also return an empty collection for
                ' zero entries, so this branch only skips the call.
                If Source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(Source.WeeklyTimerSettingList)
                End If

                ' The LunchTime and OverTime objects Dest already holds are passed in so they are
                ' reused when present; each helper creates one when it is Nothing, and its return
                ' value is stored back.
                .LunchTime = ConvertLunchTime(Source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(Source.OverTime, .OverTime)
                ' Permission is not recreated: the object Dest already holds receives the two
                ' print flags.
                With .Permission
                    .FaxPrint = Source.Permission.FaxPrint
                    .PcPrint = Source.Permission.PcPrint
                End With
            End With

            Return Dest

        End Function

        '---------------------------------------------------------------------------
        '   機能： List変換
        '   引数： SourceList  as CWeeklyTimerSettingCollection
        '   戻値： 変換後の CWeeklyTimerSettingCollection
        '   備考：
        '---------------------------------------------------------------------------
        Public Shared Function ConvertList(SourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
             As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim count As Int32 = 0
            Dim Dest As New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            ' Entries keep their order: source item i becomes item i of the result, so three
            ' source settings give three results at indices 0 to 2. With an empty source the upper
            ' bound is -1 and the loop does not run.
            For count = 0 To SourceList.Count - 1
                ' A fresh setting is built for each entry, and its OnTime and OffTime sub-objects
                ' are filled in place with four time fields each.
                Dim WeeklyTimerSetting As New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                WeeklyTimerSetting.IsEnable = SourceList(count).IsEnable
                WeeklyTimerSetting.Week = SourceList(count).Week
                With WeeklyTimerSetting
                    With .OnTime
                        .Enable = SourceList(count).OnTime.Enable
                        .GmtDirection = SourceList(count).OnTime.GmtDirection
                        .Hour = SourceList(count).OnTime.Hour
                        .Minute = SourceList(count).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = SourceList(count).OffTime.Enable
                        .GmtDirection = SourceList(count).OffTime.GmtDirection
                        .Hour = SourceList(count).OffTime.Hour
                        .Minute = SourceList(count).OffTime.Minute
                    End With
                End With
                Dest.Add(WeeklyTimerSetting)
            Next count

            Return Dest

        End Function

        '---------------------------------------------------------------------------
        '   機能：「昼休み」変換
        '   引数：Source as CLunchTime
        '         Dest as CLunchTime
        '   戻値：CLunchTime
        '       
        '   備考：
        '---------------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(Source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef Dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same create-if-Nothing rule as ConvertItem; the ByRef parameter lets the property
            ' passed by the caller receive the new object.
            If Dest Is Nothing Then
                Dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With Dest
                .IsEnable = Source.IsEnable
                With .OnTime
                    .Enable = Source.OnTime.Enable
                    .GmtDirection = Source.OnTime.GmtDirection
                    .Hour = Source.OnTime.Hour
                    .Minute = Source.OnTime.Minute
                End With
                With .OffTime
                    .Enable = Source.OffTime.Enable
                    .GmtDirection = Source.OffTime.GmtDirection
                    .Hour = Source.OffTime.Hour
                    .Minute = Source.OffTime.Minute
                End With
            End With

            Return Dest

        End Function
        '---------------------------------------------------------------------------
        '   機能：「残業」変換
        '   引数：Source as COverTime
        '         Dest as COverTime
        '   戻値：COverTime
        '       
        '   備考：
        '---------------------------------------------------------------------------
        Public Shared Function ConvertOverTime(Source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef Dest As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Only the enable flag and the password pair are copied, and the password value is
            ' taken as is.
            If Dest Is Nothing Then
                Dest = New DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With Dest
                .IsEnable = Source.IsEnable
                .Password = Source.Password
                .IsPasswordEnable = Source.IsPasswordEnable
            End With

            Return Dest

        End Function

    End Class
End Namespace
