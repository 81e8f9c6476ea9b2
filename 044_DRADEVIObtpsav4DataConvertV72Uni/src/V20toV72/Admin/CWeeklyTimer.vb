' Converts v20 weekly timer settings (the whole timer, its setting collection, and the lunch-time
' and overtime parameters) into their v72 forms. Each object passes through three converters in
' turn: v20 to v23 and v23 to v30 from the older convert libraries, then v30 to v72. Each stage
' takes exactly the type the previous stage returns, so the order is fixed and no stage can be
' skipped. Only the final stage sees the caller's dest, and the v23 and v30 intermediates start as
' Nothing on every call. The class holds no state.
Imports DRADEVIO.bt.psa.v4.ConstDefineV72.ConstDefineDeviceSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Imports DRADEVIO.bt.psa.v4


Namespace V20toV72.Admin

    ''' <summary>タイマー設定　自動スリープ,　定時動作</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' バージョンアップでの増分以外入れ替える
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Add 2025/01/17　日付制御チェックボックス対応
        ''' Add 2025/01/22　機番フィルタ
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The v30 intermediate is never filled here; it exists only to be handed to the
            ' v23-to-v30 stage as its dest argument, and it is still Nothing at that point.
            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The v23 stage receives ConvertSelf2v23 while it is still Nothing, and whatever it
            ' returns becomes the input to the v30 stage; the caller's source object is read only
            ' at this step.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            ' The inner call runs first: the v23-to-v30 result is passed straight to the
            ' v30-to-v72 stage together with the caller's dest, and that stage's return value is
            ' what the caller receives.
            Return UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(ConvertSelf2v23, ConvertSelf2v30), dest)
        End Function

        ''' <summary>
        ''' DataConvertV23　不具合修正
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' Add 2025/01/17　日付制御チェックボックス対応
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                ' This is the list form of the same chain, with no dest at any stage: the v20
                ' collection becomes a v23 collection, then a v30 collection, and the v72
                ' collection from the last stage is returned unchanged. Handling of empty or
                ' Nothing input rests entirely with the three stage functions.
                return UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertList(
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
                )
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' This is the same three-stage chain as ConvertItem, applied to the lunch-time
            ' parameter; the v23 and v30 intermediates start as Nothing and only the v72 stage
            ' gets dest.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            Return UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertLunchTime(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(ConvertSelf2v23, ConvertSelf2v30), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim ConvertSelf2v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim ConvertSelf2v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' The overtime parameter follows the identical pattern: v20 to v23, then v23 to v30
            ' with a Nothing dest, then v30 to v72 into the caller's dest.
            ConvertSelf2v23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, ConvertSelf2v23)
            ConvertSelf2v30 = Nothing

            Return UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertOverTime(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(ConvertSelf2v23, ConvertSelf2v30), dest)
        End Function
    End Class
End Namespace
