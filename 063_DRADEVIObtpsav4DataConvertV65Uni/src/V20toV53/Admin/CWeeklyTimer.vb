' Converts weekly timer settings from V20 to V53, with one Shared method per part of the setting:
' the whole timer, the collection of weekly settings, the lunch break and the out-of-hours
' setting. Every method runs the V20→V23 converter, passes its result to the V23→V30 converter and
' hands the V30 result to the V30→V53 converter. The per-object methods give Nothing as
' destination to the first two stages and the caller's dest to the last, while ConvertList takes
' no destination at all. No state is shared, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent


Namespace V20toV53.Admin
    '''-----------------------------------------------------
    ''' <summary>
    ''' ウィークリータイマーデータV20→V53変換クラス
    ''' </summary>
    '''-----------------------------------------------------
    Public Class CWeeklyTimer

        '''-----------------------------------------------------
        ''' <summary>
        ''' 曜日データの変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' V30 form of the whole timer.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' V20→V23 runs first, then V23→V30, and neither is given the caller's dest.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                     Nothing)
            ' The V30→V53 converter receives the V30 timer and dest, and its result is returned as
            ' the converted timer.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(dest30, dest)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 1週間設定(Collection)の変換
        ''' </summary>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            ' V30 form of the weekly setting collection.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Collection conversion takes only the source at every stage, so the returned
            ' collection is whatever the V30→V53 stage builds.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            ' Result of the V30→V53 list converter, returned unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(dest30)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 昼休み設定の変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                 ByRef dest As CLunchTime) As CLunchTime
            ' V30 form of the lunch break setting.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch break settings take the same three stages, with Nothing as destination until
            ' the last.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
                     Nothing)
            ' dest reaches only this final stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(dest30, dest)
        End Function

        '''-----------------------------------------------------
        ''' <summary>
        ''' 時間外設定の変換
        ''' </summary>
        ''' <param name="dest">変換後のデータ(ref)</param>
        ''' <param name="source">変換もとのデータ</param>
        ''' <returns>変換したデータ</returns>
        '''-----------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As COverTime) As COverTime
            ' V30 form of the out-of-hours setting.
            Dim dest30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Out-of-hours settings take the same route as the lunch break.
            dest30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                     DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                     Nothing)
            ' Returns the V53 setting built from the V30 intermediate and dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(dest30, dest)
        End Function
    End Class

End Namespace
