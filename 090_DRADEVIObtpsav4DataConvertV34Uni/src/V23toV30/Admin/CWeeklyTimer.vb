' Converts version 2.3 weekly timer data to version 3.0. The whole timer, its settings collection,
' the lunch-time entry and the overtime entry each have their own method. Every method forwards
' its arguments to the same-named method of CWeeklyTimer in the v3 DataConvertV30 V23toV30
' converter and returns that result. The methods that take dest pass it on ByRef, so any
' replacement made by that converter can reach the caller. ConvertList takes no destination and
' relies on the v3 converter to produce the new collection.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3
Imports V23DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports V23DO_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports V30DO_Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V23toV30.Admin
    ''' <summary>
    ''' All members are Shared pass-throughs, so the class holds no state and the order of calls
    ''' does not matter here.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ウィークリータイマーを変換する関数
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換結果データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As V23DO.Permanent.CWeeklyTimer, ByRef dest As V30DO.Permanent.CWeeklyTimer) As V30DO.Permanent.CWeeklyTimer

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' ウィークリータイマー設定リストを変換する関数
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns>変換結果データオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As V23DO_Param.CWeeklyTimerSettingCollection) As V30DO_Param.CWeeklyTimerSettingCollection

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        End Function

        ''' <summary>
        ''' ランチ時間を変換する関数
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換結果データオブジェクト</returns>
        Public Shared Function ConvertLunchTime(ByVal source As V23DO_Param.CLunchTime, ByRef dest As V30DO_Param.CLunchTime) As V30DO_Param.CLunchTime

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 残業データを変換する関数
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換結果データオブジェクト</returns>
        Public Shared Function ConvertOverTime(ByVal source As V23DO_Param.COverTime, ByRef dest As V30DO_Param.COverTime) As V30DO_Param.COverTime

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class
End Namespace
