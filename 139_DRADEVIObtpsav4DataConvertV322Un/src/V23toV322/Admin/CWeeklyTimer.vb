' Converts weekly timer settings from the V23 object model to the V322 model through the V40
' model. Each method converts its V23 input with the V23-to-V40 weekly timer converter, then
' passes the V40 result to the matching V40-to-V322 method and returns what that gives back. The
' whole timer, its setting list, the lunch time and the overtime band each have their own pair of
' calls, and nothing is shared between them.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter

Namespace V23toV322.Admin

''' <summary>
''' 週間タイマー
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' 週間タイマー情報（アイテム）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Nothing is passed as the V40 destination; the caller's dest is used only in the second
        ' stage.
        Dim _WeeklyTimer As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        ' commonAPIオブジェクト→V40オブジェクト
        _WeeklyTimer = v4.DataConvertV322.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

        'V40オブジェクト→V322オブジェクト
        Return V40toV322.Admin.CWeeklyTimer.ConvertItem(_WeeklyTimer, dest)
    End Function

    ''' <summary>
    ''' 週間タイマー情報（リスト）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        ' commonAPIオブジェクト→V40オブジェクト
        Dim _WeeklyTimerSettingCollection As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The setting list takes no destination object, so the V322 collection is whatever the
        ' second stage returns.
        _WeeklyTimerSettingCollection = v4.DataConvertV322.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(source)

        'V40オブジェクト→V322オブジェクト
        Return V40toV322.Admin.CWeeklyTimer.ConvertList(_WeeklyTimerSettingCollection)

    End Function

    ''' <summary>
    ''' ランチタイム情報（アイテム）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As CLunchTime) As CLunchTime
        ' Lunch time follows the same two-stage path as the whole timer, with Nothing as the
        ' intermediate destination.
        Dim _LunchTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' commonAPIオブジェクト→V40オブジェクト
        _LunchTime = v4.DataConvertV322.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

        'V40オブジェクト→V322オブジェクト
        Return V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(_LunchTime, dest)
    End Function

    ''' <summary>
    ''' 残業時間帯情報（アイテム）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As COverTime) As COverTime
        Dim _OverTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime bands are converted to V40 first here too, with no V40 destination; dest is
        ' only given to the V322 step below.
        _OverTime = v4.DataConvertV322.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

        'V40オブジェクト→V322オブジェクト
        Return V40toV322.Admin.CWeeklyTimer.ConvertOverTime(_OverTime, dest)
    End Function

End Class
End Namespace
