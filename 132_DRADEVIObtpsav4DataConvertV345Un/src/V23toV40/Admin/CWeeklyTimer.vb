' Converts V23 weekly timer data to V40: the timer itself, its setting collection, and the
' lunch-time and overtime parameters. Every method follows the same two-step path. The V23toV30
' converter builds a V30 intermediate, given Nothing as its destination where it takes one, and
' the matching V30toV40 converter maps that intermediate to V40. ConvertList takes no destination
' argument. The other three methods forward the caller's dest only to the second step, so the
' first step never touches it.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV40.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Convert V23 to V30
            Dim v30Data As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Holds whatever V30toV40 returns, whether or not that is the object passed in as
            ' dest.
            Dim v40Data As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Convert v30 to v40
            v40Data = V30toV40.Admin.CWeeklyTimer.ConvertItem(v30Data, dest)

            Return v40Data

        End Function

        ''' <summary>
        ''' The whole setting collection is converted at V30 before the V40 step runs. The resulting
        ''' V40 collection therefore reflects how both converters handle each item.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                          ) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim v30Data As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Dim v40Data As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V30toV40.Admin.CWeeklyTimer.ConvertList(v30Data)

            Return v40Data

        End Function

        ''' <summary>
        ''' Lunch time is converted on its own rather than as part of the whole timer. Nothing is
        ''' passed to the V30 step, and dest is passed only to the V40 step.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim v30Data As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim v40Data As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(v30Data, dest)

            Return v40Data

        End Function

        ''' <summary>
        ''' Overtime uses the same two-step path as lunch time, with the caller's dest reaching only
        ''' the V30toV40 call.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim v30Data As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim v40Data As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV40.Admin.CWeeklyTimer.ConvertOverTime(v30Data, dest)

            Return v40Data

        End Function

    End Class
End Namespace
