' Converts a weekly timer admin setting from the V512s data model into the V55 model, field by
' field. ConvertItem is the entry point: it fills or creates the destination and hands the per-day
' schedule list to ConvertList. It hands the lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime, then copies the print permission flags. Each helper creates the destination
' when it is Nothing, copies values and returns it. Callers may therefore pass an existing object
' to fill in place, or pass Nothing and use the return value.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter

Namespace V512stoV55.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' ウィークリータイマー設定を変換する
        ''' </summary>
        ''' <param name="source">変換元のウィークリータイマー設定</param>
        ''' <param name="dest">変換先のウィークリータイマー設定</param>
        ''' <returns>変換先のウィークリータイマー設定</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

            '変換先が未生成だったらインスタンス生成
            If dest Is Nothing Then
                ' Because dest is ByRef, the caller's variable also receives this new instance, so
                ' the returned object and the caller's reference are the same.
                dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a new empty V55 collection; in both branches the
                ' destination's previous list is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed as the target, so an existing one
                ' is filled in place; assigning the return value keeps a newly created one when it
                ' was Nothing.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest.Permission must already be non-Nothing
                ' or this block throws.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With
            '変換先のインスタンスを返す
            Return dest

        End Function
        ''' <summary>
        ''' Builds a new V55 collection with one new setting per source entry, in the same order;
        ''' sourceList must not be Nothing. Week, flags and on/off times are copied unchanged, with
        ''' no range checks on hour or minute.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As Integer = 0
            Dim sCWeeklyTimerSettingCollection As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim sCWeeklyTimerSetting As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' A Count of 0 makes the loop run zero times, and an empty collection is returned.
            For dest = 0 To sourceList.Count - 1
                sCWeeklyTimerSetting = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                With sCWeeklyTimerSetting
                    .IsEnable = sourceList.Item(dest).IsEnable
                    .Week = sourceList.Item(dest).Week
                    ' OnTime and OffTime are taken to exist on a freshly constructed setting; they
                    ' are filled, not replaced.
                    With .OnTime
                        .Enable = sourceList.Item(dest).OnTime.Enable
                        .GmtDirection = sourceList.Item(dest).OnTime.GmtDirection
                        .Hour = sourceList.Item(dest).OnTime.Hour
                        .Minute = sourceList.Item(dest).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(dest).OffTime.Enable
                        .GmtDirection = sourceList.Item(dest).OffTime.GmtDirection
                        .Hour = sourceList.Item(dest).OffTime.Hour
                        .Minute = sourceList.Item(dest).OffTime.Minute
                    End With

                End With
                sCWeeklyTimerSettingCollection.Add(sCWeeklyTimerSetting)
            Next

            Return sCWeeklyTimerSettingCollection

        End Function
        ''' <summary>
        ''' Fills or creates a V55 lunch-time setting; source and its OnTime and OffTime must be
        ''' non-Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the overtime enable flag and the password settings unchanged; a Nothing dest is
        ''' replaced by a new instance.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime()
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
