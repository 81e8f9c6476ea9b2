' Converts V4.0 weekly-timer data to V4.01 by first converting it to V5.3 and then converting that
' result down to V4.01. The timer as a whole, its setting list, lunch time and overtime each have
' their own method, and each method follows the same two steps on its own.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V40toV401.Admin
    ''' <summary>V4.0 weekly timer to V4.01 through V5.3.</summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As V40.CWeeklyTimer, ByRef dest As V401.CWeeklyTimer) As V401.CWeeklyTimer
            ' The V5.3 step fills a newly created timer object, and the caller's dest is used only
            ' in the second step.
            Return Hub.V53toV401.Admin.CWeeklyTimer.ConvertItem(Hub.V40toV53.Admin.CWeeklyTimer.ConvertItem(source, New V53.CWeeklyTimer), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As V40.Parameter.CWeeklyTimerSettingCollection) As V401.Parameter.CWeeklyTimerSettingCollection
            ' The list is produced by the first step and handed straight to the second; no
            ' intermediate list is kept.
            Return Hub.V53toV401.Admin.CWeeklyTimer.ConvertList(Hub.V40toV53.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As V40.Parameter.CLunchTime, ByRef dest As V401.Parameter.CLunchTime) As V401.Parameter.CLunchTime
            ' The lunch time goes through a newly created V5.3 object before it reaches dest.
            Return Hub.V53toV401.Admin.CWeeklyTimer.ConvertLunchTime(Hub.V40toV53.Admin.CWeeklyTimer.ConvertLunchTime(source, New V53.Parameter.CLunchTime), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As V40.Parameter.COverTime, ByRef dest As V401.Parameter.COverTime) As V401.Parameter.COverTime
            ' The overtime setting is converted the same way, through a newly created V5.3 object.
            Return Hub.V53toV401.Admin.CWeeklyTimer.ConvertOverTime(Hub.V40toV53.Admin.CWeeklyTimer.ConvertOverTime(source, New V53.Parameter.COverTime), dest)
        End Function

    End Class
End Namespace
