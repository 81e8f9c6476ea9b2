' Converts V401 weekly-timer administration settings to V34 by passing each call straight to the
' method of the same name in the DataConvertV401 V401toV34 CWeeklyTimer class. ConvertItem covers
' the whole timer setting and ConvertList its collection of timer settings. ConvertLunchTime and
' ConvertOverTime cover the lunch-time and overtime parameter objects. Every method except
' ConvertList takes a ByRef dest alongside the source and also returns the converted object, so
' callers can read either the return value or their own variable as the delegated method leaves
' it.
Imports DataObjectV401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34

Namespace V401toV34.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV34.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class

End Namespace
