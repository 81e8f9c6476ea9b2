' Converts the weekly power timer settings from the Ver.3.x data objects to the unity schema: the
' on/off switch, the per-day on and off times, the lunch break, the overtime settings and the
' print permissions. ConvertItem is the entry point; it builds the per-day collection through
' ConvertList and fills the lunch and overtime parts through ConvertLunchTime and ConvertOverTime,
' passing them the destination's existing sub-objects. Each helper creates its destination only
' when it is given Nothing, so a caller can either reuse an existing object tree or start from a
' blank one.
Option Strict On
Option Explicit On


Imports svcSchema = DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports unitySchema = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting

Namespace V322toV72.Admin

    '-------------------------------------------------------------------------
    ''' <summary>
    ''' P2で管理されている機器管理者情報を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
    ''' (8) IPフィルタリング範囲外モードの切替機能追加に伴う開発（NTS20071112999)
    ''' (11) 製品要求の徹底（@機器監視の短縮化）に伴う開発（NTS20071112999)
    ''' </history>
    '----------------------------------------------------------------------------
    Public Class CWeeklyTimer

        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' Ver.3.xのデバイス機能、利用時間制限、スリープタイマー設定情報を
        ''' unityスキーマに変換する
        ''' </summary>
        ''' <param name="source">変換対象のデバイス機能、利用時間制限、スリープタイマー設定情報(Ver.3.x)</param>
        ''' <param name="dest">変換後のデバイス機能、利用時間制限、スリープタイマー設定情報(unityスキーマ)</param>
        ''' <returns>unityスキーマのデバイス機能、利用時間制限、スリープタイマー設定情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (11) 製品要求の徹底（@機器監視の短縮化）に伴う開発（NTS20071112999)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As svcSchema.Permanent.CWeeklyTimer, ByRef dest As unitySchema.Permanent.CWeeklyTimer) As unitySchema.Permanent.CWeeklyTimer

            '新規の場合は値を生成する
            If dest Is Nothing Then dest = New unitySchema.Permanent.CWeeklyTimer

            ' Permission is written into dest's existing object, so dest must already carry
            ' Permission; the lunch and overtime parts are created by their helpers if they are
            ' missing.
            With dest
                .IsEnable = source.IsEnable '自動電源ON/OFF切換え

                'Ver.3.xで設定情報が無い場合、新規インスタンスを生成する
                If source.WeeklyTimerSettingList.Count = 0 Then
                    dest.WeeklyTimerSettingList = New unitySchema.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current sub-object is passed in and the result is assigned back, so an
                ' existing LunchTime is updated in place and a missing one is replaced by a newly
                ' created object; OverTime on the next line works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint     'PCプリントを行うか

            End With

            Return dest

        End Function


        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' Ver.3.xの曜日別設定Collectionをunityスキーマの曜日別設定Collectionに変換する
        ''' </summary>
        ''' <param name="source">変換対象の曜日別設定Collection(Ver.3.x)</param>
        ''' <returns>unityスキーマの曜日別設定Collection</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (11) 製品要求の徹底（@機器監視の短縮化）に伴う開発（NTS20071112999)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As svcSchema.Permanent.Parameter.CWeeklyTimerSettingCollection) As unitySchema.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds an entirely new collection with one new setting for each source item, in the
            ' same order; an empty source gives an empty collection because the loop runs 0 To -1.
            Dim tmpItemLoopCounter As Integer = 0
            Dim destList As New unitySchema.Permanent.Parameter.CWeeklyTimerSettingCollection

            For tmpItemLoopCounter = 0 To source.Count - 1

                Dim dest As New unitySchema.Permanent.Parameter.CWeeklyTimerSetting

                dest.IsEnable = source.Item(tmpItemLoopCounter).IsEnable           '利用する
                dest.Week = source.Item(tmpItemLoopCounter).Week                     '曜日

                '電源ON時刻
                With dest
                    ' OnTime and OffTime are filled in place on the new setting, so the setting's
                    ' constructor must provide both sub-objects.
                    With .OnTime
                        .Enable = source.Item(tmpItemLoopCounter).OnTime.Enable               '利用する
                        .GmtDirection = source.Item(tmpItemLoopCounter).OnTime.GmtDirection   'GMT方式
                        .Hour = source.Item(tmpItemLoopCounter).OnTime.Hour                   '時間
                        .Minute = source.Item(tmpItemLoopCounter).OnTime.Minute               '分
                    End With

                    '電源OFF時刻
                    With .OffTime
                        .Enable = source.Item(tmpItemLoopCounter).OffTime.Enable               '利用する
                        .GmtDirection = source.Item(tmpItemLoopCounter).OffTime.GmtDirection   'GMT方式
                        .Hour = source.Item(tmpItemLoopCounter).OffTime.Hour                   '時間
                        .Minute = source.Item(tmpItemLoopCounter).OffTime.Minute               '分
                    End With
                End With

                destList.Add(dest)
            Next

            Return destList

        End Function


        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' Ver.3.xの昼休み設定情報をunityスキーマの昼休み設定情報に変換する
        ''' </summary>
        ''' <param name="source">変換対象の昼休み設定情報(Ver.3.x)</param>
        ''' <param name="dest">変換後の昼休み設定情報(unityスキーマ)</param>
        ''' <returns>unityスキーマの昼休み設定情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (11) 製品要求の徹底（@機器監視の短縮化）に伴う開発（NTS20071112999)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As svcSchema.Permanent.Parameter.CLunchTime, ByRef dest As unitySchema.Permanent.Parameter.CLunchTime) As unitySchema.Permanent.Parameter.CLunchTime

            ' A CLunchTime is created only when the caller passes Nothing; otherwise the given
            ' object is overwritten field by field and returned.
            If dest Is Nothing Then dest = New unitySchema.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable

                ' The start and end of the break are each copied through the same four members,
                ' Enable, GmtDirection, Hour and Minute, with no adjustment.
                With .OnTime
                    .Enable = source.OnTime.Enable '状態
                    .GmtDirection = source.OnTime.GmtDirection '方向
                    .Hour = source.OnTime.Hour '時間
                    .Minute = source.OnTime.Minute  '分
                End With

                With .OffTime
                    .Enable = source.OffTime.Enable '状態
                    .GmtDirection = source.OffTime.GmtDirection '方向
                    .Hour = source.OffTime.Hour '時間
                    .Minute = source.OffTime.Minute  '分
                End With

            End With

            Return dest
        End Function


        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' [物理デバイス設定用][物理デバイス取得用]
        ''' Ver.3.xのPC強制印刷設定情報をunityスキーマのPC強制印刷設定情報に変換する
        ''' </summary>
        ''' <param name="source">変換対象のPC強制印刷設定情報(Ver.3.x)</param>
        ''' <param name="dest">変換後のPC強制印刷設定情報(unityスキーマ)</param>
        ''' <returns>unityスキーマのPC強制印刷設定情報</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2011.09.28 v1に追加メンバー-CachedDR_v1.1レイアウト修正項目
        ''' (11) 製品要求の徹底（@機器監視の短縮化）に伴う開発（NTS20071112999)
        ''' </history>
        '----------------------------------------------------------------------------------
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As svcSchema.Permanent.Parameter.COverTime, ByRef dest As unitySchema.Permanent.Parameter.COverTime) As unitySchema.Permanent.Parameter.COverTime

            ' Follows the same pattern as ConvertLunchTime: an existing object is reused and
            ' overwritten, and Nothing gets a new object.
            If dest Is Nothing Then dest = New unitySchema.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable '状態
                ' The password and its enable flag are copied separately, so the destination keeps
                ' whatever pairing of the two the source had.
                .Password = source.Password 'パスワード
                .IsPasswordEnable = source.IsPasswordEnable 'パスワード有無
            End With

            Return dest

        End Function


    End Class 'CWeeklyTimer

End Namespace
