' Converts V23 weekly timer data to V401, covering the timer itself, its setting collection, and
' the lunch time and overtime parameters. Each method is a one-line pass-through to the
' DataConvertV401 converter of the same name, so the conversion rules live there; this class only
' fixes the V23 and V401 types at the call site. There is no shared state and no required call
' order.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Namespace V23toV401.Admin
    Public Class CWeeklyTimer


        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is passed on as received, and the returned object is the converter's result
            ' rather than anything built here.
            Return v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertList(source)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

            Return v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class
End Namespace
