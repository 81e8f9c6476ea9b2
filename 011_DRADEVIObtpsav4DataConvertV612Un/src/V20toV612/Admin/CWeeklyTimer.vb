' Converts weekly-timer settings from the v2.0 object model to v6.1.2 by chaining three
' single-step converters in a fixed order: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v6.1.2. This
' covers the per-day item, the setting list, lunch time and overtime. Each stage's return value is
' fed straight into the next, so each stage's output type must match the next stage's input type.
' Where a method takes a dest, only the last stage receives it, and the earlier stages get locals
' set to Nothing. The class keeps no state, so its shared methods can be called in any order.
Namespace V20toV612.Admin
    ''' <summary>
    ''' V2.0->V6.1.2変換処理
    ''' </summary>
    Public Class CWeeklyTimer

#Region "項目変換"

        ''' <summary>
        ''' 週間タイマー　1日ごとの設定
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' Despite its name this local holds a v2.3 object. It starts as Nothing so the first
            ' stage is given no existing v2.3 target. The value carried forward is that stage's
            ' return value, not this variable.
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' Stage one, v2.0 to v2.3. The v2.0 source is passed as is, and any null handling is
            ' left to that converter.
            Dim oMidResult As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(oSource, oSourceInter)

            ' This v3.0 target also starts as Nothing. Only the return value of the v2.3 to v3.0
            ' stage is used afterwards.
            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim oMidResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(oMidResult, oDestInter)
            ' The caller's ByRef dest reaches only this last stage. Its value is the one the
            ' caller gets back, together with whatever this stage does to dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertItem(oMidResult30, dest)
        End Function

        ''' <summary>
        ''' 週間タイマー　設定リスト
        ''' </summary>
        Public Shared Function ConvertList(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The inner call runs first and turns the v2.0 list into a v2.3 list. That list goes
            ' straight into the v2.3 to v3.0 list converter. No destination list exists at any
            ' stage, so the collection returned below is the only output.
            Dim oMidResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            ' The v3.0 to v6.1.2 stage builds the returned collection from the v3.0 list.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertList(oMidResult30)
        End Function

        ''' <summary>
        ''' 週間タイマー　ランチタイム
        ''' </summary>
        Public Shared Function ConvertLunchTime(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Lunch time follows the same three-stage order as ConvertItem. Changing any stage's
            ' signature breaks this chain at compile time.
            Dim oMidResult As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(oSource, oSourceInter)

            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim oMidResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(oMidResult, oDestInter)
            ' The caller's dest is handed only to this final lunch-time stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertLunchTime(oMidResult30, dest)
        End Function


        ''' <summary>
        ''' 週間タイマー　オーバータイム
        ''' </summary>
        Public Shared Function ConvertOverTime(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim oSource As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim oSourceInter As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Overtime uses the same chain. The intermediate locals above start as Nothing, so the
            ' first two stages are given no existing targets.
            Dim oMidResult As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(oSource, oSourceInter)

            Dim oDestInter As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim oMidResult30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(oMidResult, oDestInter)
            ' The final overtime stage receives the caller's dest, and its result is returned
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertOverTime(oMidResult30, dest)
        End Function

#End Region


    End Class
End Namespace
