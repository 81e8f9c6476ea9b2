' Converts v2.0 weekly timer settings, their setting collections, and the lunch-time and overtime
' values they contain to v5.0, without keeping state. Every method chains three converters, each
' reading the previous result: V20toV23, V23toV30 from bt.psa.v3.DataConvertV30, and V30toV50 from
' bt.psa.v4.DataConvertV69. The item and value methods give the first two stages Nothing as
' destination and the caller's ByRef dest to the last. The collection method has no destination.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting


Namespace V20toV50.Admin
    Public Class CWeeklyTimer

#Region "アイテムの変換"
        '----------------------------------------------------------------------
        ' 機能：情報クラスアイテムの変換
        ' 機能説明：内部DBから取得したデータをデータクラスへ変換を行う。
        ' 
        ' 備考：
        ' 
        ' 
        ' 戻り値： 変換後のクラス
        '----------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The v2.3 object is an intermediate only; it is passed to the next stage and then
            ' dropped.
            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Passing Nothing as destination keeps the caller's dest away from the v3.0 stage,
            ' whose object type differs from the v5.0 dest.
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(obj, Nothing)

            ' The caller's dest is passed ByRef, so the v3.0 to v5.0 converter receives the
            ' caller's variable itself.
            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
        End Function
#End Region

#Region "リストの変換"
        '----------------------------------------------------------------------
        ' 機能：情報クラスのリスト変換
        ' 機能説明：内部DBから取得したデータをデータクラスへリストの変換を行う。
        ' 
        ' 備考：
        ' 
        ' 
        ' 戻り値： 変換後のクラスリスト
        '----------------------------------------------------------------------
        Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Both earlier stages run inside one expression; the v2.3 collection is never held in
            ' a local, and only the v3.0 collection is passed to the final stage.
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(objV30)
        End Function
#End Region

#Region "変数の変換"
        '----------------------------------------------------------------------
        ' 機能：変数の変換
        ' 機能説明：内部DBから取得したデータをデータクラスへ変換を行う。
        ' 
        ' 備考：
        ' 
        ' 
        ' 戻り値： 変換後の変数
        '----------------------------------------------------------------------
        Public Overloads Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time values go through the same three stages as the timer item, using each
            ' version's CWeeklyTimer converter classes rather than classes of their own.
            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(obj, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
        End Function

        ''' <summary>
        ''' Overtime values follow the same route, with Nothing for the v2.3 and v3.0 destinations
        ''' and the caller's dest for v5.0.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim obj As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim objV30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(obj, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
        End Function
#End Region

    End Class
End Namespace
