' Converts V23 weekly-timer data to V64: the timer itself, its per-day setting collection, the
' lunch-time setting and the over-time setting. Each method runs the V23toV30 converter and feeds
' its result to the same-named V30toV64 method, returning that method's result. Methods with a
' dest parameter give the first stage Nothing and pass the caller's ByRef dest only to the second
' stage. ConvertList has no dest and returns the collection the second stage produces.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent

Namespace V23toV64.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間タイマを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The nested call runs first, so the V30 timer exists before the V30toV64 ConvertItem
            ' sees dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' 曜日ごとの設定を変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Each stage converts the per-day collection whole; nothing here inspects individual
            ' days or their count.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function
        ''' <summary>
        ''' 昼休みを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same chain for the lunch-time setting: V30 intermediate first, then the caller's
            ' dest at the V30toV64 stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function
        ''' <summary>
        ''' 時限解除設定を設定する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same chain for the over-time setting; its result is returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function

    End Class
End Namespace
