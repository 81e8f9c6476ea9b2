' Converts V20 weekly timer settings, their setting lists, and lunch-time and overtime parameters
' to V511s. Every method nests three converters: V20 to V23 inside V23 to V30 inside V30 to V511s.
' The innermost call therefore runs first, and each result becomes the next call's source. The
' class keeps no state between calls.
Namespace V20toV511s.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
         ByRef dest As V4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Nothing is passed as the destination to the V23 and V30 steps, so those intermediate
            ' objects are whatever the converters return; only the last step gets the caller's
            ' dest.
            Dim obj0 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim obj1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, obj0), obj1), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No step in the list conversion takes a destination argument, so the V511s collection
            ' is simply whatever the last converter returns.
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        Public Shared Function ConvertLunchTime(
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
         ByRef dest As V4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same pattern as the whole timer: the two intermediate steps
            ' get Nothing as destination, and the last step gets the caller's dest.
            Dim obj0 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim obj1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, obj0), obj1), dest)
        End Function

        Public Shared Function ConvertOverTime(
        ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
         ByRef dest As V4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the identical three-step chain; dest is ByRef here and is handed only
            ' to the V30-to-V511s step.
            Dim obj0 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim obj1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, obj0), obj1), dest)
        End Function

    End Class
End Namespace
