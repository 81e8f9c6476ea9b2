' Converts weekly timer settings from V2 data objects to V34 data objects by chaining three
' existing converters. The covered parts are the item, its setting collection, lunch time and over
' time. Each method runs the V20-to-V23 converter and passes its result to the V23-to-V30
' converter. The resulting V30 object then goes, with the caller's destination, to the V30-to-V34
' converter. The class holds no state, and every call runs the full chain again.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34

Namespace V20toV34.Admin
    ''' <summary>
    ''' 週間タイマー設定情報クラスのデータオブジェクトを提供します。
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 週間タイマー設定の項目部分を変換する。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Both inner stages receive Nothing as their destination, so the V23 and V30 objects
            ' come solely from what those converters return. The caller's dest plays no part until
            ' the final stage.
            Dim dest2 As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V23toV30.Admin.CWeeklyTimer.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Only this last stage sees the caller's dest, and its return value is handed back
            ' unchanged, so the V34 result is decided entirely by the V30-to-V34 converter.
            Return V30toV34.Admin.CWeeklyTimer.ConvertItem(dest2, dest)
        End Function


        ''' <summary>
        ''' 待受け・省電力時間設定情報Collectionオブジェクトを返す。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Holds the V30 collection between the second and third stages.
            Dim dest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Collections take no destination, so each stage's returned collection simply feeds
            ' the next one.
            dest = V23toV30.Admin.CWeeklyTimer.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            Return V30toV34.Admin.CWeeklyTimer.ConvertList(dest)
        End Function


        ''' <summary>
        ''' 待受け・省電力時間設定情報オブジェクトを返す。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertLunchTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch time parameter goes through the same three-stage chain, with Nothing as
            ' the intermediate destinations.
            Dim dest2 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            Return V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(dest2, dest)
        End Function

        ''' <summary>
        ''' 待受け・省電力時間設定情報オブジェクトを返す。
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">返還先インスタンス</param>
        ''' <returns>返還先インスタンス</returns>
        Public Shared Function ConvertOverTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The over time parameter goes through the same three stages, and the caller's dest is
            ' again reserved for the final V30-to-V34 call.
            Dim dest2 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            Return V30toV34.Admin.CWeeklyTimer.ConvertOverTime(dest2, dest)
        End Function
    End Class

End Namespace
