' Converts a V31 weekly timer configuration into its V61 form. ConvertItem is the entry point: it
' fills or creates the destination and builds a fresh per-day setting list with ConvertList. It
' then hands the destination's current lunch-break and overtime objects to ConvertLunchTime and
' ConvertOverTime, which write into them or create them when absent. Every value is copied field
' by field without range checks or reformatting, so hours, minutes and GMT directions reach V61
' exactly as stored in V31.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V31toV61.Admin
    ''' <summary>
    ''' 週間タイマークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 変換を行います
        ''' </summary>
        ''' <param name="source">移行元クラス</param>
        ''' <param name="dest">移行先クラス</param>
        ''' <returns>移行先クラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer _
                                                   , ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when a variable holding Nothing is passed, that variable is left
            ' pointing at the new object that is also returned.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable                                     '有効/無効
                ' Both branches leave a collection created during this call, so the destination's
                ' previous list is discarded rather than appended to. An empty source yields an
                ' empty list, the same result ConvertList would give for zero items.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)      '設定リスト
                End If
                ' The current LunchTime is passed ByRef and the result is assigned back. An
                ' existing object is therefore updated in place, and a Nothing one is replaced
                ' with a new instance.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)     '昼休み
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)         '残業
                ' Permission is written into the object the destination already holds; no instance
                ' is created here.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint  'FAX受信印刷を許可する
                    .PcPrint = source.Permission.PcPrint    'PC印刷を許可する
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' リストの変換クラス
        ''' </summary>
        ''' <param name="sourceList">設定元リスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                                   ) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            ' A new collection on every call. Each source entry produces one new
            ' CWeeklyTimerSetting in the same order, so index n of the result matches index n of
            ' sourceList.
            Dim destList As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For intIndex = 0 To sourceList.Count - 1
                Dim item As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item
                    .IsEnable = sourceList(intIndex).IsEnable                               '有効/無効
                    .Week = sourceList(intIndex).Week                                       '曜日

                    '開始時間
                    With .OnTime
                        .Enable = sourceList(intIndex).OnTime.Enable                        '有効/無効
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection            'GMT方向(+,-)
                        .Hour = sourceList(intIndex).OnTime.Hour                            '時
                        .Minute = sourceList(intIndex).OnTime.Minute                        '分
                    End With
                    '終了時間
                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable                       '有効/無効
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection           'GMT方向(+,-)
                        .Hour = sourceList(intIndex).OffTime.Hour                           '時
                        .Minute = sourceList(intIndex).OffTime.Minute                       '分
                    End With
                End With
                destList.Add(item)
            Next

            Return destList
        End Function
        ''' <summary>
        ''' 昼休み
        ''' </summary>
        ''' <param name="source">設定元</param>
        ''' <param name="dest">設定先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                        , ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                        ) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same reuse-or-create rule as ConvertItem. The on and off times are
            ' copied with the same four fields as a weekly timer entry: enable flag, GMT
            ' direction, hour and minute.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable                                     '有効/無効

                '開始時間
                With .OnTime
                    .Enable = source.OnTime.Enable                              '有効/無効
                    .GmtDirection = source.OnTime.GmtDirection                  'GMT方向(+,-)
                    .Hour = source.OnTime.Hour                                  '時
                    .Minute = source.OnTime.Minute                              '分
                End With
                '終了時間
                With .OffTime
                    .Enable = source.OffTime.Enable                             '有効/無効
                    .GmtDirection = source.OffTime.GmtDirection                 'GMT方向(+,-)
                    .Hour = source.OffTime.Hour                                 '時
                    .Minute = source.OffTime.Minute                             '分
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 残業
        ''' </summary>
        ''' <param name="source">設定元</param>
        ''' <param name="dest">設定先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                         , ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                         ) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Reuses or creates the destination. It copies the enable flag, the passcode and the
            ' passcode enable flag unchanged; the passcode is neither checked nor transformed.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest
                .IsEnable = source.IsEnable                                     '有効/無効
                .Password = source.Password                                     'パスコードの設定
                .IsPasswordEnable = source.IsPasswordEnable                     'パスコードの設定有効/無効
            End With
            Return dest
        End Function
    End Class
End Namespace
