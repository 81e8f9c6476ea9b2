' Converts v2 weekly timer data to v50 form, covering the timer itself, its setting collection,
' and its lunch-time and over-time parameters. Each method chains the v2-to-v23, v23-to-v30 and
' v30-to-v50 weekly timer converters. The result of one step is fed straight into the next.
' Intermediate objects live only in locals or as arguments, and nothing is shared between calls.
Option Strict Off
Option Explicit On

Namespace V20toV50.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' objTemp and objTemp2 are typed Nothing locals used as second arguments for the first two
        ''' steps. The caller's dest reaches only the v30-to-v50 step, whose return value is passed
        ''' back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ''クラス変換
            Dim objTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objTemp2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The v2 value is converted to v23, the v23 result to v30, and the v30 result to v50,
            ' in that order.
            Return DataConvertV71.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objTemp), objTemp2), dest)
        End Function

        ''' <summary>
        ''' The setting collection goes through the same three steps with no destination arguments;
        ''' each step gets only the previous collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ''クラス変換
            Return DataConvertV71.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' Lunch-time parameters use the same three-step chain as ConvertItem. Typed Nothing locals
        ''' serve as the intermediate second arguments, and dest is used only in the last step.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ''クラス変換
            Dim objTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objTemp2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Return DataConvertV71.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objTemp), objTemp2), dest)
        End Function

        ''' <summary>
        ''' Over-time parameters follow the lunch-time pattern exactly, with their own typed
        ''' intermediate locals.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ''クラス変換
            Dim objTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objTemp2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Return DataConvertV71.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objTemp), objTemp2), dest)
        End Function

    End Class

End Namespace
