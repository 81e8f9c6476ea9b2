' Exposes the V31-to-V32 weekly timer conversions, each a one-line forward to the same-named
' method of UnityToUnity.V31toV32.Admin.CWeeklyTimer whose result is returned unchanged. Three of
' the methods take a V32 destination ByRef alongside the V31 source. ConvertList takes only the
' V31 setting collection and yields its V32 collection through the return value. The class keeps
' no state, so these may be called in any order.
Namespace V31toV32.Admin

    Public Class CWeeklyTimer


        ''' <summary>WeeklyTimerの全量コピー、V31→V32の初期値代入処理("MoveItem")</summary>
        ''' <param name="source"></param>V31.CWeeklyTimer
        ''' <param name="dest"></param>V32.CWeeklyTimer
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            ' source and dest are handed on as received. This wrapper neither creates dest when it
            ' is Nothing nor checks source, and leaves both cases to the called method.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)


        End Function


        ''' <summary>WeeklyTimerの全量コピー、V31→V32の初期値代入処理("MoveList")</summary>
        ''' <param name="objV20WeeklyTimerSettingCollection"></param>V31.CWeeklyTimerSettingCollection
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal objV20WeeklyTimerSettingCollection As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The parameter name carries V20, but its type is the V31 setting collection; the V32
            ' collection is obtained only from the return value.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertList(objV20WeeklyTimerSettingCollection)

        End Function


        ''' <summary>WeeklyTimerの全量コピー、V31→V32の初期値代入処理("MoveLunchTime")</summary>
        ''' <param name="objV20LunchTime"></param>V31.CLunchTime
        ''' <param name="objV23LunchTime"></param>V32.CLunchTime
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal objV20LunchTime As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                            ByRef objV23LunchTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' objV23LunchTime is the V32 destination despite its name. Being ByRef, it receives a
            ' replacement object from the called method when that method also takes it ByRef.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertLunchTime(objV20LunchTime, objV23LunchTime)


        End Function


        ''' <summary>WeeklyTimerの全量コピー、V31→V32の初期値代入処理("MoveOverTime")</summary>
        ''' <param name="objV20OverTime"></param>V31.COverTime
        ''' <param name="objV23OverTime"></param>V32.COvertime
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal objV20OverTime As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                             ByRef objV23OverTime As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same ByRef destination handling as ConvertLunchTime, applied to the over-time
            ' setting.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CWeeklyTimer.ConvertOverTime(objV20OverTime, objV23OverTime)


        End Function


    End Class

End Namespace
