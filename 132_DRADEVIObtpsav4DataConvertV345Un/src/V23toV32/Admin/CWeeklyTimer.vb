' Converts 2.3 weekly timer settings to 3.2, covering the whole timer, its setting collection, and
' the lunch-time and overtime parts. Each one passes through a 3.0 intermediate. Every method
' calls a 2.3→3.0 method of the same name and passes its result to the same-named 3.0→3.2 method,
' so the two stages must offer paired methods that agree on the 3.0 types. The item-level methods
' forward the caller's dest ByRef only to the second stage, and no state is kept between calls.
Namespace V23toV32.Admin
    ''' <summary>
    ''' データオブジェクトバージョン2.3→3.2変換モジュールクラス(管理者設定/運用管理/週間T/ウィークリータイマー設定)
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimer設定変換関数
        ''' </summary>
        ''' <param name="source">WeeklyTimer設定</param>
        ''' <param name="dest">WeeklyTimer設定(直接編集する為省略不可)</param>
        ''' <returns>WeeklyTimer設定</returns>
        Public Shared Function ConvertItem( _
          ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
             ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
                          As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer


            '3.0クラス→3.2クラス
            Dim _wkV30dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            '2.3クラス→3.0クラス
            _wkV30dest = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, _wkV30dest)
            ' The 3.0 working object is seeded with Nothing and then replaced by what the first
            ' stage returns. The 2.3→3.0 step never sees the caller's dest; only the 3.0→3.2 step
            ' receives it.
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(_wkV30dest, dest)

        End Function


        ''' <summary>
        ''' WeeklyTimerリスト変換関数
        ''' </summary>
        ''' <param name="source">WeeklyTimerリスト</param>
        ''' <returns>WeeklyTimerリスト</returns>
        Public Shared Function ConvertList( _
          ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                          As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            '3.0クラス→3.2クラス
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))

        End Function


        ''' <summary>
        ''' Lunch Time設定変換関数
        ''' </summary>
        ''' <param name="source">Lunch Time設定</param>
        ''' <param name="dest">Lunch Time設定(直接編集する為省略不可)</param>
        ''' <returns>Lunch Time設定</returns>
        Public Shared Function ConvertLunchTime( _
          ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
             ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                          As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime


            '3.0クラス→3.2クラス
            Dim _wkV30dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            '2.3クラス→3.0クラス
            _wkV30dest = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, _wkV30dest)
            ' This is the same two-stage pattern as ConvertItem, applied to the lunch-time
            ' parameter types. The 3.0 intermediate is local and is dropped once the method
            ' returns, so the result travels only through dest and the return value.
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(_wkV30dest, dest)

        End Function

        ''' <summary>
        ''' OverTime設定変換関数
        ''' </summary>
        ''' <param name="source">OverTime設定</param>
        ''' <param name="dest">OverTime設定(直接編集する為省略不可)</param>
        ''' <returns>OverTime設定</returns>
        Public Shared Function ConvertOverTime( _
          ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
             ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
                          As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime


            '3.0クラス→3.2クラス
            Dim _wkV30dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            '2.3クラス→3.0クラス
            _wkV30dest = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, _wkV30dest)
            ' Overtime settings follow the identical chain. Since nothing is mapped here, a change
            ' to how overtime converts has to be made in the 2.3→3.0 or 3.0→3.2 converter.
            Return v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(_wkV30dest, dest)

        End Function

    End Class

End Namespace
