' Converts V3.0 weekly timer settings to V4.01: the timer itself, its setting collection, and its
' lunch time and overtime parts. Each goes through the V3.0-to-V4.0 converter and then the
' V4.0-to-V4.01 converter. The methods do not depend on each other and hold no state. Each method
' that takes a dest builds a new V4.0 object for the first stage to fill.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V30toV401.Admin
    ''' <summary>V3.0 to V4.01: WeeklyTimer through V30toV40, V40toV401.</summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As Src.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Dst.AdminSetting.Permanent.CWeeklyTimer) As Dst.AdminSetting.Permanent.CWeeklyTimer
            Return ToV401.Admin.CWeeklyTimer.ConvertItem(ToV40.Admin.CWeeklyTimer.ConvertItem(source, New ToV40Obj.AdminSetting.Permanent.CWeeklyTimer), dest)
        End Function

        ''' <summary>
        ''' The list is converted whole into a V4.0 collection before the second stage runs. So the
        ''' first stage finishes before any V4.01 entry exists.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Src.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Dst.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return ToV401.Admin.CWeeklyTimer.ConvertList(ToV40.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' This uses the same two-stage pattern as ConvertItem, applied only to the lunch-time
        ''' parameter.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As Src.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Dst.AdminSetting.Permanent.Parameter.CLunchTime) As Dst.AdminSetting.Permanent.Parameter.CLunchTime
            Return ToV401.Admin.CWeeklyTimer.ConvertLunchTime(ToV40.Admin.CWeeklyTimer.ConvertLunchTime(source, New ToV40Obj.AdminSetting.Permanent.Parameter.CLunchTime), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As Src.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Dst.AdminSetting.Permanent.Parameter.COverTime) As Dst.AdminSetting.Permanent.Parameter.COverTime
            Return ToV401.Admin.CWeeklyTimer.ConvertOverTime(ToV40.Admin.CWeeklyTimer.ConvertOverTime(source, New ToV40Obj.AdminSetting.Permanent.Parameter.COverTime), dest)
        End Function

    End Class
End Namespace
