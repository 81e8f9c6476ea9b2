' Converts a V611 weekly-timer admin setting into its V66s form by copying fields one by one.
' ConvertItem fills or creates the destination and builds a fresh schedule collection through
' ConvertList. It hands the lunch-break and overtime parts to ConvertLunchTime and
' ConvertOverTime, which fill the destination's existing sub-objects when present. No value is
' transformed; every field is copied as is.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent

Namespace V611toV66s.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' Because dest is ByRef, a Nothing dest is replaced by the new object in the caller's variable
    ''' as well as being returned. A non-Nothing dest is updated in place and keeps any members not
    ''' assigned below.
    ''' </summary>
    Public Shared Function ConvertItem(source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer

        ' 戻り値変数の生成
        If dest Is Nothing Then dest = New DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest
            'イベントモード設定
            .IsEnable = source.IsEnable

            '曜日グループ
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If


            '昼休み設定
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            '残業モード管理
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            ' Permission is not replaced: only its two print flags are written into the object
            ' dest already holds.
            .Permission.FaxPrint = source.Permission.FaxPrint
            .Permission.PcPrint = source.Permission.PcPrint


        End With

        Return dest
    End Function

    ''' <summary>
    ''' Always returns a new collection with one V66s entry per source entry, in the same order. For
    ''' example, a three-entry source list yields three entries whose On and Off times carry the
    ''' same enable, GMT direction, hour and minute values.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim ii As Integer = 0
        Dim dest As New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For ii = 0 To sourceList.Count - 1
            Dim value As New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            '有効・無効
            With value
                .IsEnable = sourceList(ii).IsEnable

                '曜日
                .Week = sourceList(ii).Week

                '開始時間
                With .OnTime

                    '設定
                    .Enable = sourceList(ii).OnTime.Enable

                    'GMT方向
                    .GmtDirection = sourceList(ii).OnTime.GmtDirection

                    '時間(時間部分)
                    .Hour = sourceList(ii).OnTime.Hour

                    '時間(分部分)
                    .Minute = sourceList(ii).OnTime.Minute

                End With

                '終了時間
                With .OffTime

                    '設定
                    .Enable = sourceList(ii).OffTime.Enable

                    'GMT方向
                    .GmtDirection = sourceList(ii).OffTime.GmtDirection

                    '時間(時間部分)
                    .Hour = sourceList(ii).OffTime.Hour

                    '時間(分部分)
                    .Minute = sourceList(ii).OffTime.Minute

                End With

            End With

            dest.Add(value)
        Next


        Return dest
    End Function

    '昼休み設定情報 変換

    Public Shared Function ConvertLunchTime(source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' A Nothing dest is created here, and through ByRef the property passed by ConvertItem
        ' receives it.
        If dest Is Nothing Then dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.CLunchTime

        With dest
            '設定
            .IsEnable = source.IsEnable

            '開始時間
            With .OnTime

                '設定
                .Enable = source.OnTime.Enable

                'GMT方向
                .GmtDirection = source.OnTime.GmtDirection

                '時間(時間部分)
                .Hour = source.OnTime.Hour

                '時間(分部分)
                .Minute = source.OnTime.Minute

            End With
            '終了時間
            With .OffTime
                '設定
                .Enable = source.OffTime.Enable

                'GMT方向
                .GmtDirection = source.OffTime.GmtDirection

                '時間(時間部分)
                .Hour = source.OffTime.Hour

                '時間(分部分)
                .Minute = source.OffTime.Minute

            End With
        End With

        Return dest
    End Function


    '残業モード設定情報 変換
    Public Shared Function ConvertOverTime(source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then dest = New DataObjectV66s.Device.AdminSetting.Permanent.Parameter.COverTime

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
