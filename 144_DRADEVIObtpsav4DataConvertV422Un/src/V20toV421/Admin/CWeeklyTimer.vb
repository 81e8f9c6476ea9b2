' Converts V2.0 weekly timer data to V4.2.1: the timer item itself, its settings list, and the
' lunch-time and overtime parameters. Every method has the same shape. It passes the value through
' the V2.0 to V2.3 and V2.3 to V3.0 converters, then the V3.0 to V4.2.1 one, with the innermost
' call evaluated first. No state is shared, so the methods can be called independently and in any
' order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V20toV421.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 機能に変換する(タイマー連動では使用不可)
        ''' </summary>
        ''' <param name="source">機能</param>
        ''' <param name="dest">変換後機能</param>
        ''' <returns>変換後機能</returns>
        Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V421.Device.AdminSetting.Permanent.CWeeklyTimer) As V421.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The intermediate steps receive Nothing as dest. The caller's dest, passed ByRef,
            ' reaches only the final V4.2.1 step.
            Return DataConvertV422.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertItem(
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 機能リストに変換する
        ''' </summary>
        ''' <param name="source">機能リスト</param>
        ''' <returns>変換後機能リスト</returns>
        Public Shared Function ConvertList(ByVal source As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The list has no dest parameter, so the result is whatever collection the final step
            ' returns.
            Return DataConvertV422.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertList(
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

        End Function

        ''' <summary>
        ''' 昼休みに変換する
        ''' </summary>
        ''' <param name="source">昼休み</param>
        ''' <param name="dest">変換後昼休み</param>
        ''' <returns>変換後昼休み</returns>
        Public Shared Function ConvertLunchTime(ByVal source As Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V421.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This follows the same chain as ConvertItem: the inner steps start from Nothing, and
            ' only the final step gets the caller's dest.
            Return DataConvertV422.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertLunchTime(
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 残業に変換する
        ''' </summary>
        ''' <param name="source">残業</param>
        ''' <param name="dest">変換後残業</param>
        ''' <returns>変換後残業</returns>
        Public Shared Function ConvertOverTime(ByVal source As Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V421.Device.AdminSetting.Permanent.Parameter.COverTime) As V421.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same order. If the source is Nothing, the result depends on how
            ' each of the three steps treats it.
            Return DataConvertV422.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertOverTime(
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
