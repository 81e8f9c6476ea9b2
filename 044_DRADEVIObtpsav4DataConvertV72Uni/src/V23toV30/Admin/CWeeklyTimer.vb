' Exposes the V2.3-to-V3.0 weekly timer conversions under this project's namespace. Each method
' hands its arguments unchanged to the same-named method of
' v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer and returns that result, and no state
' is kept here. Whole timers, setting collections, lunch times and overtime entries each have
' their own entry point, so callers pick the one that matches the V2.3 object they hold.
Imports KM = DRADEVIO.bt.psa.v3.DataObjectV30
Imports KOM = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting

Namespace V23toV30.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is passed ByRef straight through, so any object the callee places in it is what the
        ''' caller sees afterwards.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As KOM.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As KM.Device.AdminSetting.Permanent.CWeeklyTimer) As KM.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As KOM.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As KM.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As KOM.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As KM.Device.AdminSetting.Permanent.Parameter.CLunchTime) As KM.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As KOM.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As KM.Device.AdminSetting.Permanent.Parameter.COverTime) As KM.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
