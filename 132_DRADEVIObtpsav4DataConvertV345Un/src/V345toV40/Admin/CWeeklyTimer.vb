' Converts V3.4.5 weekly-timer settings, their setting list, and the lunch-time and over-time
' parameters to V4.0 by running each through V345toV53 and then V53toV40. Each method works on its
' own and keeps no state.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device

Namespace V345toV40.Admin
    ''' <summary>V3.4.5 to V4.0: WeeklyTimer through V345toV53, V53toV40.</summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Dst.AdminSetting.Permanent.CWeeklyTimer) As Dst.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate V5.3 object is created new for each call, and only dest is handed
            ' to the last stage.
            Return ToV40.Admin.CWeeklyTimer.ConvertItem(ToV53.Admin.CWeeklyTimer.ConvertItem(source, New ToV53Obj.AdminSetting.Permanent.CWeeklyTimer), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Dst.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list path takes no destination; each stage returns its converted collection,
            ' which feeds the next.
            Return ToV40.Admin.CWeeklyTimer.ConvertList(ToV53.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As Src.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Dst.AdminSetting.Permanent.Parameter.CLunchTime) As Dst.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time and over time follow the same pattern as ConvertItem, so a caller can
            ' convert just one parameter object without converting the whole timer.
            Return ToV40.Admin.CWeeklyTimer.ConvertLunchTime(ToV53.Admin.CWeeklyTimer.ConvertLunchTime(source, New ToV53Obj.AdminSetting.Permanent.Parameter.CLunchTime), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As Src.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Dst.AdminSetting.Permanent.Parameter.COverTime) As Dst.AdminSetting.Permanent.Parameter.COverTime
            Return ToV40.Admin.CWeeklyTimer.ConvertOverTime(ToV53.Admin.CWeeklyTimer.ConvertOverTime(source, New ToV53Obj.AdminSetting.Permanent.Parameter.COverTime), dest)
        End Function

    End Class
End Namespace
