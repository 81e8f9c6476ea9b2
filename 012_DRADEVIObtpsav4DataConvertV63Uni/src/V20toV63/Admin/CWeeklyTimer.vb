' Converts weekly-timer administrator settings, including the setting collection and the
' lunch-time and overtime parameters, from the v2.0 data model to the V63 model by chaining three
' single-version converters. Each method first runs the V20toV23 step, passes its result to the
' V23toV30 step, and hands that result to the V30toV63 step. The output of each step is the only
' input to the next. The class keeps no state, so each call stands alone.
Option Strict On
Option Explicit On
Option Compare Binary
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin
Namespace V20toV63.Admin
    ''' <summary>
    ''' Every type is written with its full namespace, since CWeeklyTimer names this class as well
    ''' as the source, target and step-converter classes.
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' The two inner steps receive Nothing as their destination. Only the last step sees the
        ''' caller's dest, so a supplied object is filled or replaced only by the V30toV63 step.
        ''' </summary>
        Public Shared Function ConvertItem(
                ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer,
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
        ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Evaluation runs from the innermost call outward: v2.0 to v2.3, then to v3.0, then to
            ' V63.
            Return DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV63.Admin.CWeeklyTimer.ConvertItem(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(
                        source, Nothing
                    ), Nothing
                ), dest)
        End Function
        ''' <summary>
        ''' The collection path takes no destination object; the collection each step returns is
        ''' passed on to the next step.
        ''' </summary>
        Public Shared Function ConvertList(
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV63.Admin.CWeeklyTimer.ConvertList(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
                )
            )
        End Function
        ''' <summary>
        ''' This is the same three-step chain as ConvertItem, applied to the lunch-time parameter
        ''' alone.
        ''' </summary>
        Public Shared Function ConvertLunchTime(
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime,
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV63.Admin.CWeeklyTimer.ConvertLunchTime(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(
                        source, Nothing
                    ), Nothing
                ), dest)
        End Function
        ''' <summary>
        ''' Overtime follows the same pattern, with Nothing passed to the inner steps and dest
        ''' passed only to the V30toV63 step.
        ''' </summary>
        Public Shared Function ConvertOverTime(
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime,
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
        ) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV63.Admin.CWeeklyTimer.ConvertOverTime(
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(
                        source, Nothing
                    ), Nothing
                ), dest)
        End Function
    End Class
End Namespace
