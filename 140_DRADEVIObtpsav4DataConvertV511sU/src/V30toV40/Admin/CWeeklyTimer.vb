
' Converts V3.0 weekly timer settings into V4.0 objects, covering the timer itself, its setting
' collection and its lunch-time and overtime parameters. Each method forwards to DataConvertV40,
' and nothing is kept between calls.
Namespace V30toV40.Admin
    ''' <summary>
    ''' Forwards to the v4 DataConvertV40 class of the same name.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so the caller's variable can receive an object created by the target as
        ''' well as the returned one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite the V20 in its name, the argument is the V3.0 collection type. The converted
        ''' V4.0 collection is returned, with no destination argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection)
        End Function

        ''' <summary>
        ''' objV20LunchTime is the V3.0 type and objV23LunchTime is the V4.0 type. The latter is
        ''' taken ByRef and passed on as the same variable.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, objV23LunchTime)
        End Function

        ''' <summary>
        ''' Same shape as ConvertLunchTime, for overtime data: V3.0 in, V4.0 out, with the
        ''' destination held ByRef.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal objV20OverTime As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, objV23OverTime)
        End Function

    End Class
End Namespace
