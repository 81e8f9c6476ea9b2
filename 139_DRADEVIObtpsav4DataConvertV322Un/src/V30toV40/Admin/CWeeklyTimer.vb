' Converts V30 permanent admin weekly-timer settings into the V40 model through CWeeklyTimer under
' DataConvertV40.UnityToUnity. The whole timer goes through ConvertItem and the setting collection
' through ConvertList. Lunch-time and over-time objects each have their own method. Every method
' forwards its arguments unchanged and returns the target's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace V30toV40.Admin
Public Class CWeeklyTimer

    Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes only the source collection and returns the V40 collection the target hands back; there
    ''' is no destination argument to fill.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As CWeeklyTimerSettingCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection)
    End Function

    ''' <summary>
    ''' objV23LunchTime is ByRef, so a replacement assigned through a ByRef target parameter lands
    ''' in the caller's variable; ConvertOverTime works the same way.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef objV23LunchTime As CLunchTime) As CLunchTime
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, objV23LunchTime)
    End Function


    Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef objV23OverTime As COverTime) As COverTime
        Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, objV23OverTime)
    End Function

End Class

End Namespace
