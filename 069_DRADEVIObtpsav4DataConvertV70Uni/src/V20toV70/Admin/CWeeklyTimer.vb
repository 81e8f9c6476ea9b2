' Converts weekly-timer settings from the V20 data objects to the V70 ones by chaining three
' existing converters: V20toV23, then V23toV30, then V30toV70. Each method feeds the result of one
' stage straight into the next, so the V23 and V30 objects exist only inside the call and are
' never returned. The two inner stages always receive Nothing as their destination, and only the
' caller's dest reaches the last stage. No state is kept between calls, so the methods can be
' called in any order.
Namespace V20toV70.Admin
    ''' <summary>
    ''' WeeklyTimer変換クラス
    ''' </summary>
    Public Class CWeeklyTimer


        ''' <summary>
        ''' WeeklyTimer単項目変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The returned object is whatever the V30toV70 ConvertItem gives back for dest, so
            ' that return value is the one to keep.
            Return V30toV70.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                                                        Nothing), dest)
        End Function

        ''' <summary>
        ''' WeeklyTimer設定一覧変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No destination is taken here; the returned collection is whatever the V30toV70
            ' ConvertList produces from the V30 collection.
            Return V30toV70.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' 昼休み時間変換
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time values take the same three-stage path, and the V23 and V30 intermediates
            ' are built from Nothing destinations.
            Return V30toV70.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
                                                                    Nothing), dest)
        End Function

        ''' <summary>
        ''' 残業時間
        ''' </summary>
        ''' <param name="source">元オブジェクト</param>
        ''' <param name="dest">先オブジェクト</param>
        ''' <returns>先オブジェクト</returns>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime values follow the same chain, with dest passed only to the final V30toV70
            ' ConvertOverTime.
            Return V30toV70.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                                                                    Nothing), dest)
        End Function
    End Class
End Namespace
