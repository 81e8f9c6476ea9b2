' Keeps the V3.22-to-V4.0 weekly-timer conversions reachable from this namespace: the whole timer,
' its setting collection, and its lunch-time and overtime parameters. Each shared method passes
' its arguments on and returns the delegated result untouched. No state is held in this class, so
' it adds no call-order requirement of its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine

Namespace V322toV40.Admin
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV322.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is handed on as given; any filling or replacing of it is done by the delegated
        ''' ConvertItem.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The delegated ConvertList converts the collection as a whole and returns it as the V4.0
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection)
        End Function

        ''' <summary>
        ''' Lunch-time and overtime parameters can each be converted on their own through these two
        ''' methods. Both pass their ByRef destination through in the same way.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, objV23LunchTime)
        End Function

        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, objV23OverTime)
        End Function
    End Class
End Namespace
