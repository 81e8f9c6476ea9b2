' Converts v2.3 weekly timer data, its setting collection, lunch time and overtime to v5.3 by
' running two converters in sequence in each method. The bt.psa.v3 V23toV30 Admin CWeeklyTimer
' step makes a v3.0 object, and its return value becomes the source for the V30toV53 Admin
' CWeeklyTimer step, together with the caller's dest. Each method keeps its v3.0 intermediate in a
' local, so calls share nothing and can run in any order.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter


Namespace V23toV53.Admin


    ''' <summary>
    ''' WeeklyTimer情報コレクションの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimer情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                    ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' This is the local v3.0 target for the first stage and starts as Nothing; only the
            ' object that stage returns is used afterwards.
            Dim objWeeklyTimer As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The order is fixed: the inner V23toV30 call must finish so its v3.0 result can serve
            ' as the V30toV53 source. The caller's ByRef dest reaches only the outer call.
            ConvertItem = V30toV53.Admin.CWeeklyTimer.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, objWeeklyTimer), dest)
        End Function
        ''' <summary>
        ''' WeeklyTimerパラメータコレクションの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Neither stage takes a destination: the v3.0 collection from the first call is
            ' converted into the new v5.3 collection returned.
            ConvertList = V30toV53.Admin.CWeeklyTimer.ConvertList(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function
        ''' <summary>
        ''' Lunch時間情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                          ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This holds the intermediate v3.0 lunch time, which is Nothing until the first stage
            ' runs.
            Dim objLunchTimes As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch time goes through the same two-stage chain as ConvertItem.
            ConvertLunchTime = V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, objLunchTimes), dest)
        End Function
        ''' <summary>
        ''' OverTime情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                         ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Despite its name, this local holds the v3.0 overtime intermediate, not a lunch time.
            Dim objLunchTimes As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Overtime follows the same V23toV30 then V30toV53 chain, with dest used only by the
            ' second stage.
            ConvertOverTime = V30toV53.Admin.CWeeklyTimer.ConvertOverTime(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, objLunchTimes), dest)
        End Function
    End Class
End Namespace
