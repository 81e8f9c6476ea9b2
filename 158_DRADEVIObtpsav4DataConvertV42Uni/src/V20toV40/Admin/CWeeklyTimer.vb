' Converts weekly timer settings, their list of entries, lunch break times and planned overtime
' from V20 to V40. Every method chains the same three converters (V20 to V23, V23 to V30, V30 to
' V40), feeding each step's output into the next. No state is kept between calls, and no method in
' this class calls another, so they can be used in any order.
Imports CONV30 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30
Imports CONV40 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV40
Imports CONV229 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DO_V20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DO_V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DO_V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DO_V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting

Namespace V20toV40.Admin
    ''' <summary>
    ''' CWeeklyTimerクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimer設定情報のデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のWeeklyTimer設定情報</param>
        ''' <param name="dest">変換先のWeeklyTimer設定情報</param>
        ''' <returns>戻り値(変換後のWeeklyTimer設定情報)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DO_V20.Permanent.CWeeklyTimer, _
                                                ByRef dest As DO_V40.Permanent.CWeeklyTimer) _
                                                As DO_V40.Permanent.CWeeklyTimer

            ' The two inner steps get Nothing as their destination, and only the last step is
            ' handed the caller's dest.
            ConvertItem = CONV40.Admin.CWeeklyTimer.ConvertItem(CONV30.Admin.CWeeklyTimer.ConvertItem(CONV229.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

            ' This returns dest rather than the value assigned to ConvertItem, so the caller gets
            ' whatever object dest holds after the last step.
            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimer設定情報のリストのデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のWeeklyTimer設定情報のリスト</param>
        ''' <returns>戻り値(変換後のWeeklyTimer設定情報のリスト)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DO_V20.Permanent.Parameter.CWeeklyTimerSettingCollection) As DO_V40.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole timer list is converted to V30 in one pass before the final step runs.
            Dim Tmp30List As DO_V30.Permanent.Parameter.CWeeklyTimerSettingCollection = CONV30.Admin.CWeeklyTimer.ConvertList(CONV229.Admin.CWeeklyTimer.ConvertList(source))
            ' List converters take no destination argument, so the collection returned by the last
            ' step is the result.
            ConvertList = CONV40.Admin.CWeeklyTimer.ConvertList(Tmp30List)
            Return ConvertList
        End Function

        ''' <summary>
        ''' 昼休み時間のデータを変換する
        ''' </summary>
        ''' <param name="source">変換元の昼休み時間項目</param>
        ''' <param name="dest">変換先の昼休み時間項目</param>
        ''' <returns>戻り値(変換後の昼休み時間項目)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DO_V20.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DO_V40.Permanent.Parameter.CLunchTime) _
                                                As DO_V40.Permanent.Parameter.CLunchTime

            ' Lunch time follows the item pattern: Nothing for the intermediate destinations, the
            ' caller's ByRef dest for the V30-to-V40 step, and that step's return value as the
            ' result.
            ConvertLunchTime = CONV40.Admin.CWeeklyTimer.ConvertLunchTime(CONV30.Admin.CWeeklyTimer.ConvertLunchTime(CONV229.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
            Return ConvertLunchTime
        End Function

        ''' <summary>
        ''' 残業予定時間項目のデータを変換する
        ''' </summary>
        ''' <param name="source">変換元の残業予定時間項目</param>
        ''' <param name="dest">変換先の残業予定時間項目</param>
        ''' <returns>戻り値(変換後の残業予定時間項目)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DO_V20.Permanent.Parameter.COverTime, _
                                                ByRef dest As DO_V40.Permanent.Parameter.COverTime) _
                                                As DO_V40.Permanent.Parameter.COverTime

            ' Overtime uses the same three-step chain; an exception in any step propagates to the
            ' caller before a result is assigned.
            ConvertOverTime = CONV40.Admin.CWeeklyTimer.ConvertOverTime(CONV30.Admin.CWeeklyTimer.ConvertOverTime(CONV229.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

            Return ConvertOverTime
        End Function

    End Class
End Namespace
