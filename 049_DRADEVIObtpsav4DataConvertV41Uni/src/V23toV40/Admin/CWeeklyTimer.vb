' Converts V23 weekly timer settings to V40, together with their settings collection, lunch-time
' and overtime parameters. Every method runs the same two-stage chain: the DataConvertV41
' V23-to-V30 converter first, then the UnityToUnity.V30toV40 converter of the same name. The V30
' object exists only between the two calls. The class keeps no state, so the methods can be called
' independently and in any order.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV34 = DRADEVIO.bt.psa.v3.DataObjectV34
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DataObjectCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V23toV40.Admin

    ''' --------------------------------------------------------------
    ''' <summary>
    ''' 週間タイマー設定のオブジェクトを変換するクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	[Administrator]	2011/03/28	V41 Create
    ''' </history>
    ''' --------------------------------------------------------------
    Public Class CWeeklyTimer

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">設定（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/28    V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As _
                                 DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The first stage gets Nothing as its destination, so the V30 timer it returns is what
            ' the second stage converts. The caller's ByRef dest is passed only to the V30-to-V40
            ' step, whose result becomes the return value.
            Return UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem( _
                    DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換結果</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	[Administrator]	2011/03/28    V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
                                      DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The whole settings collection passes through a V30 collection. Neither stage
            ' receives a destination, so the returned V40 collection is simply the output of the
            ' outer conversion.
            Return UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">設定（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/28    V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As _
            DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The lunch-time parameter follows the same order as the timer itself. It is converted
            ' to V30 with no destination, then into the caller's dest by the V30-to-V40 step, and
            ' that step's result is returned.
            Return UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime( _
                DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)

        End Function

        ''' --------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトからオブジェクトへコンバートするメソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">設定（戻り値）</param>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        '''     [Administrator]	2011/03/28    V41 Create
        ''' </history>
        ''' --------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As _
            DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The overtime parameter is converted the same way. The inner call receives Nothing,
            ' and the outer call receives the V30 result and the caller's dest, so only the outer
            ' call can affect dest.
            Return UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime( _
                DataConvertV41.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)

        End Function
    End Class
End Namespace
