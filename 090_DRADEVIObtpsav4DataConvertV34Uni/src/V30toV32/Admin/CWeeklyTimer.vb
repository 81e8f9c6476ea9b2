' Carries V3.0 weekly timer settings over to the V3.2 types: the timer itself, its setting
' collection, lunch time and overtime. Each call goes to the same-named method in
' v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer, and its result is returned
' unchanged. V3.2 objects passed ByRef are handed straight through, so any reassignment the inner
' call makes reaches the caller's variable. Nothing is shared between calls.
Imports v20_WeeklyTimer = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports v23_WeeklyTimer = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent

Namespace V30toV32.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v20_WeeklyTimer.CWeeklyTimer _
                                     , ByRef dest As v23_WeeklyTimer.CWeeklyTimer) As v23_WeeklyTimer.CWeeklyTimer
            Dim result As v23_WeeklyTimer.CWeeklyTimer = _
                v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)

            Return result
        End Function

        ''' <summary>
        ''' Converts a whole setting collection in one call. Unlike the other methods here, it takes
        ''' no destination object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As v20_WeeklyTimer.Parameter.CWeeklyTimerSettingCollection) _
                                            As v23_WeeklyTimer.Parameter.CWeeklyTimerSettingCollection

            Dim result As v23_WeeklyTimer.Parameter.CWeeklyTimerSettingCollection = _
                v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection)

            Return result
        End Function

        ''' <summary>
        ''' ConvertLunchTime and ConvertOverTime let the caller supply an existing V3.2 parameter
        ''' object through the ByRef argument. What is returned is whatever the inner call returns.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As v20_WeeklyTimer.Parameter.CLunchTime _
                                                , ByRef objV23LunchTime As v23_WeeklyTimer.Parameter.CLunchTime) _
                                                As v23_WeeklyTimer.Parameter.CLunchTime

            Dim result As v23_WeeklyTimer.Parameter.CLunchTime = _
            v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, objV23LunchTime)

            Return result
        End Function

        Public Shared Function ConvertOverTime(ByVal objV20OverTime As v20_WeeklyTimer.Parameter.COverTime _
                                                , ByRef objV23OverTime As v23_WeeklyTimer.Parameter.COverTime) _
                                                As v23_WeeklyTimer.Parameter.COverTime
            Dim result As v23_WeeklyTimer.Parameter.COverTime = _
                v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, objV23OverTime)

            Return result
        End Function

    End Class
End Namespace
