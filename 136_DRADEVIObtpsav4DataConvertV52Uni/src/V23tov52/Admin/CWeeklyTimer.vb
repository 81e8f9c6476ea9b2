' Converts weekly timer settings from V23 to V52 by passing each value through the V23-to-V30
' converter and then the V30-to-V52 converter. Besides the whole timer object, it converts the
' weekly setting collection, the lunch-time setting and the overtime setting separately. Each of
' these uses the matching pair of methods on the two converter classes. The methods share no
' state, so each call is one self-contained two-step conversion and they may be used in any order
' or on their own.
Namespace V23tov52.Admin
    ''' <summary>
    ''' タイマー設定を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' タイマー設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim tmpWeeklyTimer As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is passed as the V30 destination, so the first stage has no prior V30 object
            ' to update; the converted V30 timer is taken from its return value.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            tmpWeeklyTimer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(d, tmpParam)
            ' The caller's dest is handed to the V52 stage as is. The V52 object that stage
            ' returns is what this method returns, so callers should use the return value.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertItem(tmpWeeklyTimer, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' 週間タイマーデータの設定取得処理
        ''' </summary>
        ''' <param name="source">変換元リストデータ</param>
        ''' <returns>設定リストデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = source
            Dim tmpWeeklyTimer As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The collection method takes no destination: the V23 collection goes in and a V30
            ' collection comes out, which becomes the only input to the V52 stage.
            tmpWeeklyTimer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(d)
            ' Whatever the V52 stage does with an empty or missing V30 collection is passed
            ' straight back; there is no check on either side of the hand-off here.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertList(tmpWeeklyTimer)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' 昼休みの時間の設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime( _
                                                    ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime


            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim tmpLunchTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same pattern as ConvertItem: the V30 destination is empty, so the
            ' lunch-time value comes only from the first stage's return.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            tmpLunchTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(d, tmpParam)
            ' Both hops use the ConvertLunchTime members of the CWeeklyTimer converters, so lunch
            ' time is converted on its own path rather than through the whole-timer ConvertItem.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertLunchTime(tmpLunchTime, dest)

            Return (ReturnList)

        End Function

        ''' <summary>
        ''' 残業推奨時間の設定をコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime( _
                                                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim d As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim tmpOverTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim ReturnList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
            ' No prior V30 overtime object is given to the first stage; its return value alone
            ' carries the data forward.
            Dim tmpParam As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            tmpOverTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(d, tmpParam)
            ' dest is forwarded to the ConvertOverTime member of the V52 converter, and that
            ' member's result is returned unchanged.
            ReturnList = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertOverTime(tmpOverTime, dest)

            Return (ReturnList)

        End Function

    End Class
End Namespace
