' Converts a weekly timer setting from the 5.1.5 data objects into the 6.6 ones by copying it
' field by field. ConvertItem is the entry point. It fills or creates the destination, rebuilds
' the per-day list through ConvertList, and passes the lunch-break and overtime parts to
' ConvertLunchTime and ConvertOverTime. Those two helpers work like ConvertItem: they take the
' destination ByRef, create it only when it is Nothing, write into it and return it, so an
' existing destination object is updated in place rather than replaced. Every method is Shared and
' no state is kept between calls.
Namespace V515stoV66.Admin
'-----------------------------------------------------------------------------
' クラス名 : CWeeklyTimer
'
' 機能.
'   ウィークリータイマー設定の変換を行います.
'   変換元はUnityのバージョン5.1.5-〇です.
'
' 備考.
'
' 構文.
' Public Class CWeeklyTimer
'-----------------------------------------------------------------------------
Public Class CWeeklyTimer

#Region "ウィークリータイマー"
    '-----------------------------------------------------------------------------
    ' 関数名 : ConvertItem
    '
    ' 機能.
    '   ウィークリータイマー設定のデータを変換する.
    '
    '-----------------------------------------------------------------------------
    '@param[in]  source      Unity旧バージョン(Version 5.1.5-〇)のデータオブジェクト
    '@param[out] dest        Unityの新データを格納するデータオブジェクト
    '@return データオブジェクト
    '-----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

        'メモリ制御
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Each source member read below is used without a check, so source and its
        ' WeeklyTimerSettingList, LunchTime, OverTime and Permission must not be Nothing.
        With dest
            .IsEnable = source.IsEnable

            '曜日ごとの設定
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list still gives a new, separate empty collection, so the
                ' destination never keeps entries it held before the call.
                .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                ' ConvertList always builds a new collection, so any entries already in the
                ' destination list are dropped and replaced.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            '昼休み
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            '時間外
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '許可設定
            With .Permission
                ' Permission is not recreated: the two print flags are written into the object
                ' dest already holds, so dest.Permission has to exist beforehand.
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        ' The returned object is the same one the ByRef dest now refers to, including when it was
        ' created at the top of this function.
        Return dest
    End Function

    '-----------------------------------------------------------------------------
    ' 関数名 : ConvertList
    '
    ' 機能.
    '   曜日ごとのタイマー設定リストを変換する.
    '
    '-----------------------------------------------------------------------------
    '@param[in]  sourceList      変換元のリスト
    '@return 変換後のリスト
    '-----------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        ' A fresh collection is made on each call and entries are appended in source order, so
        ' index i of the result matches index i of the source; seven day entries in give seven
        ' entries out, in the same order.
        destList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim setting As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        For i = 0 To sourceList.Count - 1
            ' Each entry is a new object, so the result shares no setting with the source; OnTime
            ' and OffTime below are filled into the objects the new setting already holds.
            setting = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With setting
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week

                ' The on and off times each copy the same four fields, including the GMT
                ' direction, unchanged; no time arithmetic or range check is done here.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With
            destList.Add(setting)
        Next

        Return destList
    End Function

    '-----------------------------------------------------------------------------
    ' 関数名 : ConvertLunchTime
    '
    ' 機能.
    '   昼休み設定を変換する.
    '
    '-----------------------------------------------------------------------------
    '@param[in]  source      変換元のパラメータ
    '@param[out] dest        変換後のデータを格納するパラメータ
    '@return 変換後の設定値
    '-----------------------------------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

        'メモリ制御
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Only IsEnable and the two time blocks are copied; any other members of an existing dest
        ' keep their values.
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

    '-----------------------------------------------------------------------------
    ' 関数名 : ConvertOverTime
    '
    ' 機能.
    '   時間外設定を変換する.
    '
    '-----------------------------------------------------------------------------
    '@param[in]  source      変換元のパラメータ
    '@param[out] dest        変換後のデータを格納するパラメータ
    '@return 変換後の設定値
    '-----------------------------------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

        'メモリ制御
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

        ' The password and its enable flag are copied as they are, with no re-encoding between the
        ' two versions.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region


End Class
End Namespace
