' Converts v2.3 weekly timer data to v3.0. This covers the timer itself, its collection of
' settings, and the lunch time and overtime parts. Every method forwards its arguments unchanged
' to the same-named method of the v3.0 conversion library. The class adds no logic or state, so
' the result of each conversion depends entirely on that library.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent

Namespace V23toV30.Admin

    ''' <summary>
    ''' Permanentクラス
    ''' </summary>
    Public Class CWeeklyTimer

#Region " Publicメソッド "
        ''' <summary>
        ''' CWeeklyTimerInfoデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef and is forwarded, so if the callee replaces the object, the caller's
            ' reference follows.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CWeeklyTimerInfoコレクション
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Only the source collection is passed in, and the returned v3.0 collection is the one
            ' the callee creates.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' LunchTimeデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
     ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
    As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch-time part is forwarded on its own, so callers can convert it without
            ' converting the whole timer. dest is ByRef, as in ConvertItem.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' OverTimeデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertOverTime(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
             ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime part is forwarded in the same way as the lunch-time part, with dest
            ' passed ByRef.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

#End Region

    End Class

End Namespace
