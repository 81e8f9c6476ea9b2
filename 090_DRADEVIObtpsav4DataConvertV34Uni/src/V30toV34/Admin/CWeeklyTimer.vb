' Converts V3.0 weekly-timer data to V3.4 by passing each V30toV40 method's output straight into
' the V40toV34 method of the same name. This covers the timer, its settings list, lunch time and
' overtime. The V4.0 object in between is used only inside the call.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter

Namespace V30toV34.Admin
    ''' <summary>
    ''' V3.0 data reaches V3.4 through V4.0: the V30toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The first step receives Nothing, so only the V40toV34 step sees the caller's dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            ' The parameter is a V3.0 settings collection whatever its name says. No destination
            ' is taken, and the V3.4 collection returned by the second step is the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection))
        End Function

        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As CLunchTime) As CLunchTime
            ' objV23LunchTime is the V3.4 CLunchTime destination and goes only to the second step.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, Nothing), objV23LunchTime)
        End Function

        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As COverTime) As COverTime
            ' objV23OverTime likewise reaches only the V40toV34 call.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, Nothing), objV23OverTime)
        End Function
    End Class
End Namespace
