' Converts v2.0 weekly-timer settings, their timer-setting collections, lunch time and overtime to
' the v5.3 model. Each method runs the v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.3 converters
' innermost first, feeding each result into the next. The caller's destination, where there is
' one, goes only to the last stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V20toV53.Admin
''' <summary>
''' Weekly Timer用クラス
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

#Region "Weekly Timer"
    '********************************************************************************
    '* @概要 Weekly TimerのConvert
    '* @引数   source：変換元
    '*         dest ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        ' dest is ByRef and reaches only the final stage. The two earlier stages are called with
        ' Nothing as their destination, so they never receive the caller's object.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    '********************************************************************************
    '* @概要 時間指定選択個数のConvert
    '* @引数   source：変換元
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Timer-setting collections are converted with no destination at all; each stage's
        ' returned collection is the next stage's input.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    '********************************************************************************
    '* @概要 Lunch時間のConvert
    '* @引数   source：変換元
    '*         dest ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time follows the same three-step order. Each stage accepts only the previous
        ' stage's return type, so the calls cannot be reordered.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function

    '********************************************************************************
    '* @概要 Overtime TimeのConvert
    '* @引数   source：変換元
    '*         dest ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime is converted the same way, and the final stage's result is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function
#End Region

End Class
End Namespace
