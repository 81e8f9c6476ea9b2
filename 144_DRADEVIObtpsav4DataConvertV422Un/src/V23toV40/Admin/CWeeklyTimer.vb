' Converts V23 weekly timer settings to V40, including the setting collection, lunch time and
' overtime parts, by routing each through V30. Every method calls the V23-to-V30 converter of the
' same name and feeds its result to the V30-to-V40 converter, so a change in either layer shows up
' here without edits. The methods share no state and can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace V23toV40.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Nothing goes to the V30 step as its destination; the caller's dest is forwarded only
            ' to the V40 step, whose result is returned.
            Return v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same two-step pattern as ConvertItem, applied to the lunch time part alone.
            Return v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

            Return v4.DataConvertV422.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)

        End Function

    End Class
End Namespace
