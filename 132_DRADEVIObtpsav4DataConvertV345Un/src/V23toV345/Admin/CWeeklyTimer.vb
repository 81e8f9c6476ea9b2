' Converts the V23 weekly timer settings to V345 through the V30 types. This covers the whole
' timer, its per-day setting collection, the lunch-time setting and the overtime setting. Each
' method calls the V23toV30.Admin.CWeeklyTimer converter, then the V30toV345 one, and returns the
' latter's result. The V345 step is named by its full v4.DataConvertV345.UnityToUnity path, while
' the V23toV30 step resolves through the imported v3 namespace. No state is shared between the
' methods.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV345.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 曜日別設定クラス（休息日をセット）
        ''' </summary>
        ''' <param name="source">属性、休息時間を含む曜日別設定クラスが格納されたオブジェクト</param>
        ''' <returns>属性、休息時間を含む曜日別設定クラス</returns>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                               ByRef dest As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objSource As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim objDest As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim objV30Dest As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing


            ' A Nothing destination is passed, so the V30 timer used below is whatever this first
            ' step returns.
            objV30Dest = V23toV30.Admin.CWeeklyTimer.ConvertItem(objSource, objV30Dest)

            ' dest is ByRef, so besides the returned object, any object the V345 step assigns to
            ' dest is visible to the caller.
            objDest = v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertItem(objV30Dest, dest)

            Return (objDest)
        End Function


        ''' <summary>
        ''' 通常、属性、休息時間を含む曜日別設定の設定値セット
        ''' </summary>
        ''' <param name="source">通常、属性、休息時間を含む曜日別設定の設定値を格納するオブジェクト</param>
        ''' <returns>通常、属性、休息時間を含む曜日別設定の設定値</returns>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objV345 As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole per-day collection is converted to V30 here. The V345 list conversion then
            ' builds its result from that intermediate alone.
            Dim objV30 As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            objV345 = v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertList(objV30)
            Return (objV345)
        End Function

        ''' <summary>
        ''' 休息時間の設定値設定
        ''' </summary>
        ''' <param name="source">休息時間を格納するオブジェクト</param>
        ''' <returns>休息時間</returns>
        Public Shared Function ConvertLunchTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
               ByRef dest As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objSource As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim objDest As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim objV30Dest As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing


            ' The lunch-time value takes the same two-hop route, starting from a Nothing V30
            ' destination.
            objV30Dest = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objSource, objV30Dest)
            ' The caller's dest goes to the V345 step ByRef, so a replacement object reaches the
            ' caller's variable.
            objDest = v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertLunchTime(objV30Dest, dest)

            Return (objDest)
        End Function


        ''' <summary>
        ''' 残業時間の設定値設定
        ''' </summary>
        ''' <param name="source">残業時間の設定を格納するオブジェクト</param>
        ''' <returns>残業時間の設定</returns>
        Public Shared Function ConvertOverTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
               ByRef dest As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objSource As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim objDest As psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim objV30Dest As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing


            ' Overtime follows the identical pattern, with the V30 intermediate taken from the
            ' first step's return value.
            objV30Dest = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objSource, objV30Dest)
            objDest = v4.DataConvertV345.UnityToUnity.V30toV345.Admin.CWeeklyTimer.ConvertOverTime(objV30Dest, dest)

            Return (objDest)
        End Function
    End Class
End Namespace
