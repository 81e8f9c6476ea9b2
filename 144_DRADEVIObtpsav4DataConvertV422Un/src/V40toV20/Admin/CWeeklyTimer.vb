' Converts V40 weekly timer settings, and three related parameter types (the setting list, lunch
' time and overtime), into the v2 DataObject permanent-setting model. Each function forwards to
' the same-named function of DataConvertV40's V40toV20 Admin CWeeklyTimer and returns its result
' unchanged, so any ordering or validation rules live in the library. ConvertItem handles the
' whole timer, while the other three convert those parameter types individually.
Option Strict On

Namespace V40toV20.Admin
    ''' <summary>
    ''' データ変換実行クラス
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' CWeeklyTimer　[ ]  変換処理
        ''' </summary>
        ''' <param name="source">[取得・更新データ]変換元</param>
        ''' <param name="dest">[取得・更新データ]変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef and is handed straight on, so the caller's variable tracks any object
            ' the library assigns through a by-reference parameter.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = _
                DataConvertV40.UnityToUnity.V40toV20.Admin.CWeeklyTimer.ConvertItem(source, dest)
            Return objReturn
        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollection [ ]  リスト変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元リスト(==Nothing:データ無し)</param>
        ''' <returns>変換後リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Takes no destination, so the list returned is whatever the library builds. A Nothing
            ' sourceList reaches the library unchecked.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                DataConvertV40.UnityToUnity.V40toV20.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return objReturn
        End Function

        ''' <summary>
        ''' CLunchTime [ ]  変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time conversion is forwarded with the same ByRef dest pattern as ConvertItem,
            ' with no check on source.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                DataConvertV40.UnityToUnity.V40toV20.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
            Return objReturn
        End Function

        ''' <summary>
        ''' COverTime [ ]  変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後(外部でインスタンス作成したものを参照渡しで引き渡し)</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime conversion follows the same pattern, and nothing is validated before the
            ' call.
            Dim objReturn As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = _
                DataConvertV40.UnityToUnity.V40toV20.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
            Return objReturn
        End Function

    End Class
End Namespace
