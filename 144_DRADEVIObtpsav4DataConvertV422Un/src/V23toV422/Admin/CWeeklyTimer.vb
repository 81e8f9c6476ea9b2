' Upgrades V2.3 weekly timer data, its time-slot setting collection, lunch time and overtime
' settings to V4.2.2 objects. Every method uses the same two hops: the V23toV30 CWeeklyTimer
' converter first, then the V30toV422 CWeeklyTimer converter on its V3.0 result. Methods with a
' dest parameter pass it only to the second hop. The class keeps no state, so the methods are
' independent of call order.
Namespace V23toV422.Admin
''' <summary>
''' UnityV23の週間タイマー管理クラスからUnityV4.2.2週間タイマー管理クラスへのデータ変換を管理するクラス
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' UnityV23の週間タイマー時間帯設定を別のバージョンのクラスへコピー
    ''' </summary>
    ''' <param name="source">UnityV23の週間タイマー時間帯設定クラス</param>
    ''' <param name="dest">変換先の週間タイマー時間帯設定クラス</param>
    ''' <returns>変換先の週間タイマー時間帯設定クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As V4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
        ' V3.0 weekly timer produced by stage one; it exists only to feed stage two.
        Dim objCWeeklyTimer As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Nothing-valued V3.0 timer passed as stage one's destination, so stage one gets no
        ' existing object to fill.
        Dim objDefault As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        'V23toV30
        objCWeeklyTimer = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, objDefault)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Admin.CWeeklyTimer.ConvertItem(objCWeeklyTimer, dest)

    End Function

    ''' <summary>
    '''UnityV23の週間タイマー時間帯設定コレクションをおき換える(別のバージョンのクラスへコピー)
    ''' </summary>
    ''' <param name="source">UnityV23の週間タイマー時間帯設定コレクションクラス</param>
    ''' <returns>UnityV4.2.2の週間タイマー時間帯設定コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Both stages of the collection conversion take only a source, so the returned V4.2.2
        ' collection is the one built by the V30toV422 stage, not a caller-supplied object.
        Dim objCWeeklyTimerSettingCollection As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        'V23toV30
        objCWeeklyTimerSettingCollection = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Admin.CWeeklyTimer.ConvertList(objCWeeklyTimerSettingCollection)
    End Function

    ''' <summary>
    ''' UnityV23のCLunchTimeをバージョンアップ用のものへ置き換える
    ''' </summary>
    ''' <param name="source">UnityV23のCLunchTimeクラス</param>
    ''' <param name="dest">UnityV4.2.2のCLunchTimeクラス</param>
    ''' <returns>UnityV4.2.2のCLunchTimeクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                ByRef dest As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                ) As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Intermediate V3.0 lunch time setting passed from stage one to stage two.
        Dim objCLunchTime As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Typed Nothing placeholder used as stage one's destination; the caller's dest is used
        ' only in stage two.
        Dim objDefault As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

        'V23toV30
        objCLunchTime = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, objDefault)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Admin.CWeeklyTimer.ConvertLunchTime(objCLunchTime, dest)
    End Function

    ''' <summary>
    '''UnityV23のCOverTimeをUnityV4.2.2のものへ置き換える
    ''' </summary>
    ''' <param name="source">UnityV23のCOverTimeクラス</param>
    ''' <param name="dest">UnityV4.2.2のCOverTimeクラス</param>
    ''' <returns>UnityV4.2.2のCOverTimeクラス</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                ByRef dest As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime _
                                ) As V4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Intermediate V3.0 overtime setting; same path as ConvertLunchTime but through the
        ' overtime converters of each stage.
        Dim objCOverTime As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Nothing-valued V3.0 overtime object given to stage one as its destination.
        Dim objDefault As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        'V23toV30
        objCOverTime = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, objDefault)

        'V30toV422
        Return V4.DataConvertV422.UnityToUnity.V30toV422.Admin.CWeeklyTimer.ConvertOverTime(objCOverTime, dest)
    End Function
End Class
End Namespace
