' Converts weekly-timer settings from V23 to V40, covering the whole timer, its setting list, and
' the lunch-time and overtime parameters. Each method passes its input to the matching V23toV30
' CWeeklyTimer converter, then gives that V30 result to the V30toV40 CWeeklyTimer converter and
' returns its output. The V30 values are locals discarded on return, so the class holds no state.
' The stage order is required because the V40 converters accept only V30 types.
Option Strict On
Option Explicit On 

Namespace V23toV40.Admin
Public Class CWeeklyTimer

    ''' 
    ''' <summary>
    ''' ひとつの週間タイマー設定データを変換するのをコーリングする
    ''' </summary>
    ''' <param name="source">入力 1つの週間タイマー設定データ</param>
    ''' <param name="dest">出力 1つの週間タイマー設定データ</param>
    ''' <returns>1つの週間タイマー設定データ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim sourceItem As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
        Dim destItem As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        ' destItem is still Nothing, so the first stage starts without an existing V30 timer, and
        ' its return value replaces the local.
        destItem = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(sourceItem, destItem)

        ' The caller's ByRef dest reaches only this V40 stage, whose result is returned.
        Return v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(destItem, dest)

    End Function

    ''' <summary>
    ''' 週間タイマー設定リストを変換する
    ''' </summary>
    ''' <param name="source">入力 週間タイマー設定リスト</param>
    ''' <returns>週間タイマー設定リスト変換結果 returnValue</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The whole V23 setting collection becomes a V30 collection in one call. There is no
        ' target parameter, so the V40 stage below returns a collection of its own.
        Dim tmpCollectionV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        Return v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(tmpCollectionV30)

    End Function

    ''' <summary>
    ''' ひとつの昼食時間設定のデータを変換するのをコーリングする
    ''' </summary>
    ''' <param name="source">入力 1つの昼食時間設定データ</param>
    ''' <param name="dest">出力 1つの昼食時間設定データ</param>
    ''' <returns>1つの昼食時間設定データ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim sourceLunchTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
        Dim destLunchTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

        ' Lunch time takes the same two-step path, with Nothing as the V30 target, so the first
        ' stage's return supplies the intermediate value.
        destLunchTime = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceLunchTime, destLunchTime)

        ' dest is forwarded ByRef to the V40 lunch-time converter.
        Return v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(destLunchTime, dest)

    End Function

    ''' <summary>
    ''' ひとつの残業時間設定のデータを変換するのをコーリングする
    ''' </summary>
    ''' <param name="source">入力 1つの残業時間設定データ</param>
    ''' <param name="dest">出力 1つの残業時間設定データ</param>
    ''' <returns>1つの残業時間設定データ変換結果 returnValue</returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim sourceOverTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
        Dim destOverTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        ' Overtime is converted exactly like lunch time: to V30 with no existing target, then to
        ' V40 with the caller's dest.
        destOverTime = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceOverTime, destOverTime)

        Return v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(destOverTime, dest)

    End Function

End Class
End Namespace
