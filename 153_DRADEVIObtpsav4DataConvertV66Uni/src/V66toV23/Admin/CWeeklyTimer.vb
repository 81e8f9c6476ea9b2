' Converts weekly-timer settings, their setting lists, and the lunch-time and over-time parameters
' from V66 objects to V23 objects. It chains the V66toV30 converter into the V30toV23 converter,
' with a V30 object as the short-lived intermediate. The three single-object methods share one
' pattern: convert into a V30 intermediate, make sure the caller's V23 destination exists, then
' let the second step fill it. ConvertList has no destination parameter and returns whatever the
' V30toV23 list conversion returns.
Namespace V66toV23.Admin
    ''' <summary>
    ''' 週間タイマー変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 単一アイテムデータ変換メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tmpSource As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer = CType(source, DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer)
            ' Starts as Nothing, so the first step gets no existing V30 object to fill.
            Dim tmpDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertItem(tmpSource, tmpDest)
            ' Unlike the address and IP-filtering wrappers, this wrapper creates the V23
            ' destination when it is missing. Because dest is ByRef, the caller's variable then
            ' holds the new object, while an existing one is reused rather than replaced.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpDest, dest)
        End Function

        ''' <summary>
        ''' 週間タイマー設定リスト変換メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmpList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole list goes through V30 before it is turned into the V23 collection.
            tmpList = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(tmpList)
        End Function

        ''' <summary>
        ''' 昼休み時間変換メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                          ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpSource As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime = CType(source, DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime)
            Dim tmpDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' The lunch-time conversion is reached through the weekly-timer converters in both
            ' steps.
            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmpSource, tmpDest)
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpDest, dest)
        End Function

        ''' <summary>
        ''' 時間外設定変換メソッド
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                         ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpSource As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime = CType(source, DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime)
            Dim tmpDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            tmpDest = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Admin.CWeeklyTimer.ConvertOverTime(tmpSource, tmpDest)
            ' Uses the same creation rule as ConvertItem, so the second step always receives an
            ' existing over-time object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpDest, dest)
        End Function
    End Class
End Namespace
