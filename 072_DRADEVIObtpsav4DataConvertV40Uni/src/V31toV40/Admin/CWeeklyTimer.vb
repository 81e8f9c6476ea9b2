
Namespace V31toV40.Admin
    ''' <summary>
    ''' V3.1 data reaches V4.0 through V3.2: the v3 DataConvertV32 V31toV32 step, then this part's V32toV40 step.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Only the outer stage sees dest. The value to use afterwards is the returned V4.0 object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The setting list has no destination argument, so the V4.0 list is whatever the outer
        ''' stage builds from the V3.2 list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection))
        End Function

        ''' <summary>
        ''' Lunch time and overtime can be converted on their own, outside ConvertItem, each with
        ''' the same two-stage pattern.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, Nothing), objV23LunchTime)
        End Function

        Public Shared Function ConvertOverTime(ByVal objV20OverTime As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, Nothing), objV23OverTime)
        End Function
    End Class
End Namespace
