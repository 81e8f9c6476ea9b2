' Converts the weekly timer used by the power-saving settings from V32 to V20 by passing each
' piece through the V32-to-V30, V30-to-V23 and V23-to-V20 converters in that order. Separate entry
' points cover the whole timer, its settings list, the lunch-time setting and the over-time
' setting. Each one builds its V30 and V23 intermediates new and hands only the last step a
' destination.
Namespace V32toV20.Admin
    ''' <summary>
    ''' 管理設定_省電力設定クラス
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 週間タイマー
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediates get Nothing as their dest, so they are new objects, and the
            ' caller's dest is touched only in the final step.
            Dim tempData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Dim beforeData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tempData, Nothing)

            ' A missing dest is created before the final step, so that step always receives an
            ' object, and because dest is ByRef, the caller's Nothing variable ends up holding it.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(beforeData, dest)
        End Function
        ''' <summary>
        ''' 週間タイマー設定一覧
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' There is no destination parameter; the returned collection is whatever the final
            ' step builds from the V23 list.
            Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Dim beforeList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(tempList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(beforeList)
        End Function
        ''' <summary>
        ''' 昼休み時間設定
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch-time block alone goes through the matching ConvertLunchTime at each of the
            ' three levels.
            Dim tempData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim beforeData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tempData, Nothing)

            ' As in ConvertItem, dest is made non-null before the final step fills it, and the
            ' ByRef parameter hands the created object back to the caller.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(beforeData, dest)
        End Function
        ''' <summary>
        ''' 超過時間設定
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The over-time block alone goes through the matching ConvertOverTime at each of the
            ' three levels.
            Dim tempData As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV41.UnityToUnity.V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim beforeData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tempData, Nothing)

            ' dest is made non-null before the final step fills it, so a caller passing a Nothing
            ' variable gets the filled object back through ByRef.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(beforeData, dest)
        End Function
    End Class
End Namespace
