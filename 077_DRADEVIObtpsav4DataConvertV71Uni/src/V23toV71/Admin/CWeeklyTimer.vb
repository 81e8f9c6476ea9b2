' Converts version 2.3 weekly timer settings into version 7.1 objects: the timer itself, its
' setting list, the lunch break and the overtime setting. Each is chained through the v3
' 2.3-to-3.0 converter and then the same-named 3.0-to-7.1 converter, so values are decided in
' those stages. The shared methods keep no state and can be called on their own or in any order.
Namespace V23toV71.Admin
''' <summary>
''' 週間タイマ の概要の説明です
''' </summary>
Public Class CWeeklyTimer
    ''' <summary>
    ''' 週間タイマ クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                             ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The 2.3 timer becomes a 3.0 timer built with a Nothing destination. Only the 3.0-to-7.1
        ' call receives the caller's ByRef dest, and its result is returned.
        Return V30toV71.Admin.CWeeklyTimer.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
    End Function


    ''' <summary>
    ''' 週間タイマ設定 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                            As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' This takes no destination. The 2.3 setting collection is converted as a whole to 3.0,
        ' then as a whole to 7.1, and the collection from the second stage is returned.
        Return V30toV71.Admin.CWeeklyTimer.ConvertList(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
    End Function

    ''' <summary>
    ''' 昼休み クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The lunch break follows the same chain. The first stage converts into a Nothing
        ' destination, and the caller's dest reaches only the 3.0-to-7.1 step.
        Return V30toV71.Admin.CWeeklyTimer.ConvertLunchTime(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' 残業設定 クラスのインスタンス生成
    ''' </summary>
    ''' <param name="source">変換前クラス</param>
    ''' <param name="dest">変換後クラス</param>
    ''' <returns>変換後クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                             ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The overtime setting is converted to 3.0 without the caller's dest. That intermediate
        ' object and the ByRef dest go to the 3.0-to-7.1 ConvertOverTime, whose result is
        ' returned.
        Return V30toV71.Admin.CWeeklyTimer.ConvertOverTime(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
    End Function

End Class
End Namespace
