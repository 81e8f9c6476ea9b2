' Converts the weekly timer administration settings from the V421 data objects into their V613
' counterparts, field by field. ConvertItem is the entry point: it fills a caller-supplied or
' newly created V613 object and hands the schedule list to ConvertList and the lunch time and over
' time blocks to ConvertLunchTime and ConvertOverTime. Each method that takes a ByRef dest creates
' the target when it is Nothing, writes into it and also returns it, so callers can use either the
' updated variable or the return value.
Namespace V421toV613.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' 大項目の設定を別オブジェクトにコピーする
    ''' </summary>
    ''' <param name="source">コピー元のデータ</param>
    ''' <param name="dest">コピー先のデータがセットされた変数</param>
    ''' <returns>コピー先のデータ（戻り値）</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
        '戻り先が存在しない場合はメモリを確保する
        If dest Is Nothing Then
            ' Because dest is ByRef, the new instance is also stored back into the caller's
            ' variable, so the caller holds the same object that is returned.
            dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        ' LunchTime and OverTime are passed to their converters together with the destination's
        ' current object, which is reused, or created when it is Nothing, and the result is
        ' assigned back; Permission is written in place and never created, so dest.Permission must
        ' already exist.
        With dest
            'ビジネス処理
            .IsEnable = source.IsEnable

            '週間タイマー設定
            If CType(source.WeeklyTimerSettingList, System.Collections.ICollection).Count = 0 Then
                ' An empty source list yields a fresh empty V613 collection; the cast to
                ' ICollection above is only used to read Count.
                .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                ' Otherwise every entry is rebuilt as a new V613 object by ConvertList, so the
                ' destination list never shares items with the source.
                .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If

            'ランチタイム設定
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)

            '延長実行設定
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

            '許可設定
            With .Permission
                ' Only FaxPrint and PcPrint are carried over from the permission settings.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' 大項目の設定を別オブジェクトにコピーする
    ''' </summary>
    ''' <param name="sourceList">コピー元のデータ</param>
    ''' <returns>コピー先のデータ（戻り値）</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim index As Integer = 0
        Dim destList As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Entries are appended in source order, so position n of the result matches position n of
        ' the source; for a three-entry list the loop runs with index 0, 1 and 2.
        For index = 0 To sourceList.Count - 1
            Dim weeklyTimerSetting As New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With weeklyTimerSetting
                .IsEnable = sourceList(index).IsEnable
                .Week = sourceList(index).Week
                ' OnTime and OffTime are written into the objects the new CWeeklyTimerSetting
                ' already holds, so its constructor must provide them; Enable, GmtDirection, Hour
                ' and Minute are copied unchanged, with no range check.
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
            'DataPropertyをデータリストに追加する
            destList.Add(weeklyTimerSetting)
        Next index

        Return destList
    End Function

    ''' <summary>
    ''' 大項目の設定を別オブジェクトにコピーする
    ''' </summary>
    ''' <param name="source">コピー元のデータ</param>
    ''' <param name="dest">コピー先のデータがセットされた変数</param>
    ''' <returns>コピー先のデータ（戻り値）</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
        '戻り先が存在しない場合はメモリを確保する
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            'ビジネス処理
            .IsEnable = source.IsEnable
            ' The same four fields as the weekly schedule entries are copied; the existing OnTime
            ' and OffTime of dest are overwritten rather than replaced, so they must not be
            ' Nothing.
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
    ''' 大項目の設定を別オブジェクトにコピーする
    ''' </summary>
    ''' <param name="source">コピー元のデータ</param>
    ''' <param name="dest">コピー先のデータがセットされた変数</param>
    ''' <returns>コピー先のデータ（戻り値）</returns>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
        '戻り先が存在しない場合はメモリを確保する
        If dest Is Nothing Then
            dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            'ビジネス処理
            .IsEnable = source.IsEnable
            ' The password is copied as-is alongside its enable flag, with no conversion between
            ' the two formats.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable

        End With

        Return dest
    End Function

End Class
End Namespace
