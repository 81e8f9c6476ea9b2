' Copies a V50 weekly timer configuration into its V74 counterpart, field by field, without
' translating any value. ConvertItem drives the work: it fills or creates the destination,
' rebuilds the per-day schedule list through ConvertList, and hands the lunch-break and overtime
' parts to ConvertLunchTime and ConvertOverTime. It passes the destination's existing sub-objects
' to those helpers so they are filled in place when present. ConvertItem, ConvertLunchTime and
' ConvertOverTime create the destination only when the caller supplies Nothing, and they return
' it, so callers may use either the ByRef argument or the return value.
Option Strict On
Option Explicit On


Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent

Namespace V50toV74.Admin

    ''' <summary>
    ''' 機能設定-管理者設定-曜日ごとの時間帯設定を管理するクラス
    ''' </summary>
    Public Class CWeeklyTimer


        ''' <summary>
        ''' 機能設定-管理者設定-曜日ごとの時間帯設定を設定します
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks>
        ''' 機能設定-管理者設定-曜日ごとの時間帯設定の変換メソッド
        ''' </remarks>
        ''' <history>
        ''' 2019/12/13
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer,
                                           ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a newly created object is also written back to the caller's
            ' variable. When dest already exists, members not assigned below keep their previous
            ' values.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest

                .IsEnable = source.IsEnable

                ' Both branches yield a fresh, separate collection, so any entries already in
                ' dest's list are discarded rather than merged. An empty source gives an empty
                ' list, which is what ConvertList would also return for zero items.
                If 0 = source.WeeklyTimerSettingList.Count Then
                    .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' Passing the destination's current LunchTime lets the helper update it in place
                ' when it exists. If it is Nothing, the helper creates one, and assigning the
                ' return value stores it either way. OverTime below works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the fax-receive printing and PC printing flags are carried over. dest's
                ' Permission object is used as it is and is not created here.
                With .Permission
                    ' ファクスから受信して印刷
                    .FaxPrint = source.Permission.FaxPrint

                    ' PCプリント
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            ' The same object that the ByRef parameter now refers to is returned.
            Return dest

        End Function

        ''' <summary>
        ''' 時間帯設定処理
        ''' </summary>
        ''' <param name="sourceList">時間帯設定リスト</param>
        ''' <remarks>
        ''' 機能設定-管理者設定-曜日ごとの時間帯設定-時間帯設定の変換メソッド
        ''' </remarks>
        ''' <history>
        ''' 2019/12/13
        ''' </history>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim _WeeklyTimerSettingList As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

            ' Entries are converted in source index order, so a source list of seven day entries
            ' produces seven V74 entries at the same positions. A zero-count list skips the loop
            ' and returns an empty collection.
            For i = 0 To sourceList.Count - 1

                ' A new setting object is built for each entry, so no entry object is shared
                ' between the source and destination lists. Its OnTime and OffTime members are
                ' used directly and are expected to exist after construction.
                Dim _Weekly As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                _Weekly.IsEnable = sourceList.Item(i).IsEnable
                _Weekly.Week = sourceList.Item(i).Week

                With _Weekly
                    ' OnTime and OffTime each copy the same four members (enable flag, GMT
                    ' direction, hour and minute) unchanged, with no range checks.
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
                ' Add appends, so the result keeps the source order.
                _WeeklyTimerSettingList.Add(_Weekly)
            Next

            Return _WeeklyTimerSettingList

        End Function


        ''' <summary>
        ''' 昼休み設定処理
        ''' </summary>
        ''' <param name="source">昼休み設定</param>
        ''' <param name="dest">出力時間帯</param>
        ''' <returns>出力時間帯</returns>
        ''' <remarks>
        ''' 機能設定-管理者設定-曜日ごとの時間帯設定-昼休み設定の変換メソッド
        ''' </remarks>
        ''' <history>
        ''' 2019/12/13
        ''' </history>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same create-if-missing rule as ConvertItem: an existing dest is overwritten member
            ' by member and returned, otherwise a new one is made.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            With dest

                .IsEnable = source.IsEnable

                ' OnTime and OffTime of dest are assigned into directly, so they must already
                ' exist on the destination object.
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
        ''' 残業設定処理
        ''' </summary>
        ''' <param name="source">残業設定</param>
        ''' <param name="dest">出力時間帯</param>
        ''' <returns>出力時間帯</returns>
        ''' <remarks>
        ''' 機能設定-管理者設定-曜日ごとの時間帯設定-残業設定の変換メソッド
        ''' </remarks>
        ''' <history>
        ''' 2019/12/13
        ''' </history>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime,
                                            ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same create-if-missing rule: an existing OverTime object is reused and returned.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            With dest

                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied verbatim alongside IsEnable, and
                ' nothing is checked or transformed.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function

    End Class
End Namespace
