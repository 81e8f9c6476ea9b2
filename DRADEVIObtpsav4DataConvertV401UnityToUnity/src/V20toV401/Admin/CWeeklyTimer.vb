' Converts V20 weekly timer data to V4.01 in two steps, V20toV40 then V40toV401, for the whole
' timer, its setting list, its lunch time and its overtime. Each method has the same shape: it
' converts into a fresh V4.0 object, then passes that object and the caller's destination to the
' V4.01 step.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports First = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40

Namespace V20toV401.Admin
    ''' <summary>V20 weekly timer to V4.01 through V4.0.</summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V401.AdminSetting.Permanent.CWeeklyTimer) As V401.AdminSetting.Permanent.CWeeklyTimer
            ' The whole timer goes through both steps. The returned object is the one produced by
            ' the V40toV401 step.
            Return Own.Admin.CWeeklyTimer.ConvertItem(First.Admin.CWeeklyTimer.ConvertItem(source, New V40.AdminSetting.Permanent.CWeeklyTimer), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V401.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting list takes no destination; the V4.0 list from the first step is the only
            ' input to the second.
            Return Own.Admin.CWeeklyTimer.ConvertList(First.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As Src.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V401.AdminSetting.Permanent.Parameter.CLunchTime) As V401.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time and overtime can be converted on their own, without a whole timer.
            Return Own.Admin.CWeeklyTimer.ConvertLunchTime(First.Admin.CWeeklyTimer.ConvertLunchTime(source, New V40.AdminSetting.Permanent.Parameter.CLunchTime), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As Src.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V401.AdminSetting.Permanent.Parameter.COverTime) As V401.AdminSetting.Permanent.Parameter.COverTime
            Return Own.Admin.CWeeklyTimer.ConvertOverTime(First.Admin.CWeeklyTimer.ConvertOverTime(source, New V40.AdminSetting.Permanent.Parameter.COverTime), dest)
        End Function

    End Class
End Namespace
