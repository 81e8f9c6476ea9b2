' Forwards the V23-to-V30 weekly timer conversions to same-named methods in
' v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer: the timer itself, its setting
' collection, and the lunch time and overtime parameters. No conversion logic lives here; each
' method passes its arguments straight through and returns the delegate's result.
Namespace V23toV30.Admin

    ''' <summary>
    ''' Convert WeeklyTimer Admin
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The ByRef dest is handed on as the same variable, so if the delegate's parameter is also
        ''' ByRef, an object it assigns reaches the caller as well as being returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function
        ''' <summary>
        ''' Only the source is passed, so the returned collection is whatever the delegate builds,
        ''' with no existing target to fill.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        ''' <summary>
        ''' Uses the same pass-through as ConvertLunchTime, applied to the overtime parameter
        ''' object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
