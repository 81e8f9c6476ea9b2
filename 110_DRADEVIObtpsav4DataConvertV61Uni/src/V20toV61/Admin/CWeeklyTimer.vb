' Converts weekly timer admin settings from the v2 data model to the V61 model by chaining three
' existing converters: v2 to V23, V23 to V30, then V30 to V61. Each method nests the calls, so the
' innermost stage runs first and its result feeds the next. The two earlier stages always receive
' Nothing as their destination and build their own intermediate objects; only the final stage sees
' the caller's dest. The class keeps no state, so its methods may be called in any order.
Option Strict On

Namespace V20toV61.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 管理設定 週間タイマー1件情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The caller's dest reaches only the V30toV61 stage; the intermediate V23 and V30
            ' objects are produced during the call and dropped once the final stage returns.
            Return V30toV61.Admin.CWeeklyTimer.ConvertItem( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), _
                dest)

        End Function


        ''' <summary>
        ''' 管理設定 週間タイマーリストを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' There is no destination parameter here: each stage returns a collection that becomes
            ' the next stage's input, and the V61 collection from the last stage is returned.
            Return V30toV61.Admin.CWeeklyTimer.ConvertList( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function


        ''' <summary>
        ''' 管理設定 週間タイマー昼休み間情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch break setting goes through the same three stages, and only the last stage
            ' is handed the caller's dest.
            Return V30toV61.Admin.CWeeklyTimer.ConvertLunchTime( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), _
                dest)
        End Function

        ''' <summary>
        ''' 管理設定 週間タイマー時間外条件休情報を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">非nullの場合、返却値の格納先となる</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime setting uses the same chain, with Nothing for both intermediate
            ' destinations and dest passed only to the V30toV61 stage.
            Return V30toV61.Admin.CWeeklyTimer.ConvertOverTime( _
                psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                    psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), _
                    dest)
        End Function

    End Class
End Namespace
