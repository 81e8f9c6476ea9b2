' Converts V2.3 weekly-timer settings, the per-weekday timer list, and the lunch-time and overtime
' parameters into V4.0 objects. Each method passes the V2.3 input through the V23toV30 converter
' of the same name and feeds its V3.0 result into the matching V30toV40 converter. Any mapping
' rule or default therefore lives in those two classes. The methods share no state and can be
' called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Namespace V23toV40.Admin
    Public Class CWeeklyTimer
        ''' <summary>WeeklyTimer情報のマージ</summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' As in the other single-object methods here, the V3.0 step always starts from
            ' Nothing, and only dest reaches the V3.0-to-V4.0 step. dest is ByRef and passed
            ' straight on, so if that step takes it ByRef and replaces it, the caller's variable
            ' is replaced too.
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(retItemV30, dest)
            Return retItem
        End Function
        ''' <summary>曜日別タイマー情報一覧のマージ</summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list has no destination argument, so both steps produce a collection rather than
            ' filling one the caller supplied.
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(retItemV30)
            Return retItem
        End Function

        ''' <summary>昼休み時間参照パラメータのマージ</summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time and overtime go through the same two-step chain as ConvertItem. They use
            ' the parameter-level converters of the same class rather than the whole-timer
            ' converter, so they can be converted without a full timer object.
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(retItemV30, dest)
            Return retItem
        End Function
        ''' <summary>定時間外パラメータのマージ</summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(retItemV30, dest)
            Return retItem
        End Function
    End Class
End Namespace
