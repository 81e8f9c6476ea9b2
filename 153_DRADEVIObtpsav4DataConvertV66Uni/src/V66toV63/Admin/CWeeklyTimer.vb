' Copies a V66 weekly timer admin setting into the V63 object model, one field at a time.
' ConvertItem is the entry point. It fills the V63 timer, builds its per-day schedule list through
' ConvertList, and updates its lunch-time and overtime sub-objects through ConvertLunchTime and
' ConvertOverTime. Each helper that takes a ByRef dest reuses the caller's V63 object when there
' is one and creates a new one only when it is Nothing. A caller can therefore pass an existing
' object to be filled in place, or Nothing to get a fresh one. No value is range-checked or
' translated; every copied field keeps its V66 value.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV63

Namespace V66toV63.Admin

    ''' <summary>週間タイマークラス</summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' データオブジェクトクラスの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) _
        As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a newly created instance reaches the caller's variable as well as
            ' the return value.
            If dest Is Nothing Then
                '変換先がNothingの場合、インスタンス生成
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' source is dereferenced without checks, so it and its WeeklyTimerSettingList,
            ' LunchTime, OverTime and Permission must not be Nothing.
            With dest
                'イネーブル
                .IsEnable = source.IsEnable

                '週間タイマー設定リスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches give dest a fresh collection, so any schedule entries dest
                    ' already held are dropped rather than merged; ConvertList would also return
                    ' an empty collection for a source with zero items.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                'ランチタイム
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '残業モード
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '外部から実行するアプリの動作制御
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Only FaxPrint and PcPrint are copied; any other members of dest.Permission keep
                ' the values they had before the call.
                .Permission.PcPrint = source.Permission.PcPrint

            End With

            ' The object dest refers to is returned as is, so a caller that passed an existing
            ' object gets that same object back.
            Return dest

        End Function

        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            ' A new collection is always built, with the same count and order as sourceList; for
            ' example, three V66 entries at indexes 0 to 2 give three V63 entries in the same
            ' order, each a newly created setting object.
            Dim list As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For i = 0 To sourceList.Count - 1

                Dim item As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With item

                    'イネーブル
                    .IsEnable = sourceList.Item(i).IsEnable

                    '対象曜日
                    .Week = sourceList.Item(i).Week

                    'ONタイム設定
                    With .OnTime

                        ' On and off times are copied as raw Enable, GmtDirection, Hour and Minute
                        ' values, with no time-zone conversion or clamping of ranges.
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute

                    End With

                    'OFFタイム設定
                    With .OffTime

                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute

                    End With

                End With

                list.Add(item)

            Next

            Return list

        End Function

        ''' <summary>
        ''' ランチタイムの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
        As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This uses the same reuse-or-create rule as ConvertItem: an existing V63 lunch time
            ' is overwritten field by field in place.
            If dest Is Nothing Then
                '変換先がNothingの場合、インスタンス生成
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest

                'イネーブル
                .IsEnable = source.IsEnable

                'ONタイム設定
                With .OnTime

                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute

                End With

                'OFFタイム設定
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
        ''' 残業モードの変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime

            ' An existing V63 overtime object is updated in place; a new one is created only when
            ' dest is Nothing.
            If dest Is Nothing Then
                '変換先がNothingの場合、インスタンス生成
                dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest

                'イネーブル
                .IsEnable = source.IsEnable

                ' The password is copied exactly as stored in the V66 object, together with its
                ' enable flag, with no re-encoding.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function

    End Class

End Namespace
