' Forwards weekly timer conversions from V32 to V40 objects to the same-named DataConvertV40
' class, covering the whole timer, its setting list, and its lunch and overtime parts. Each method
' passes its arguments through unchanged and returns the library's result, so this class adds no
' rules of its own.
Option Explicit On

Namespace V32toV40.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is passed on ByRef, so a destination object that the library assigns reaches the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes only the source collection, and the V40 collection comes back as the return value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection)
        End Function

        ''' <summary>for creating object V40 to assign to Common.Parameter and Application.Parameter</summary>
        ''' <param name="objV20LunchTime">Object will be converted</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef objV23LunchTime As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' objV23LunchTime is handed on by reference, so the library can fill or replace the
            ' caller's object as well as return it.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, objV23LunchTime)
        End Function

        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef objV23OverTime As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Works as ConvertLunchTime does, for the overtime part.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, objV23OverTime)
        End Function
    End Class

End Namespace
