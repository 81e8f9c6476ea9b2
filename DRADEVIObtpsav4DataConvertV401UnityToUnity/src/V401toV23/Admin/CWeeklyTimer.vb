' Converts V4.01 weekly timer data to V23: the timer, its setting collection, lunch time and
' overtime. Every method runs V401toV40 into a fresh V4.0 object or collection and feeds it to the
' V40toV23 method of the same name, returning that method's result unchanged.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports Dst = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23

Namespace V401toV23.Admin
    ''' <summary>V4.01 weekly timer to V23 through V4.0.</summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V401.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Dst.AdminSetting.Permanent.CWeeklyTimer) As Dst.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate V4.0 timer is created per call and is neither stored nor returned,
            ' and dest goes only to the second hop.
            Return Last.Admin.CWeeklyTimer.ConvertItem(Own.Admin.CWeeklyTimer.ConvertItem(source, New V40.AdminSetting.Permanent.CWeeklyTimer), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As V401.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Dst.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No destination is taken here, because both hops return their own collection.
            Return Last.Admin.CWeeklyTimer.ConvertList(Own.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V401.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Dst.AdminSetting.Permanent.Parameter.CLunchTime) As Dst.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time and overtime each get their own fresh V4.0 parameter object, so nothing
            ' is shared between the two conversions.
            Return Last.Admin.CWeeklyTimer.ConvertLunchTime(Own.Admin.CWeeklyTimer.ConvertLunchTime(source, New V40.AdminSetting.Permanent.Parameter.CLunchTime), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As V401.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Dst.AdminSetting.Permanent.Parameter.COverTime) As Dst.AdminSetting.Permanent.Parameter.COverTime
            Return Last.Admin.CWeeklyTimer.ConvertOverTime(Own.Admin.CWeeklyTimer.ConvertOverTime(source, New V40.AdminSetting.Permanent.Parameter.COverTime), dest)
        End Function

    End Class
End Namespace
