' Converts V611 weekly-timer settings to V23 in two stages, from V611 to V30 and then from V30 to
' V23. The single-object methods build a fresh V30 intermediate each time. When the caller passes
' no destination, they create one themselves, so the second stage always has an object to fill.
' ConvertList returns whatever list the second stage builds.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V611toV23.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim work1 = V611toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Creating dest here means the caller's ByRef variable receives the object, even when
            ' it was passed in as Nothing.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return V30toV23.Admin.CWeeklyTimer.ConvertItem(work1, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No destination is involved, so the result is always the list returned by V30toV23.
            Dim work1 = V611toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return V30toV23.Admin.CWeeklyTimer.ConvertList(work1)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim work1 = V611toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' As in ConvertItem, a missing dest is created before the V30toV23 step fills it.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(work1, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim work1 = V611toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' The same two-stage pattern applies: a new V30 over-time object, then an existing or
            ' newly created V23 object.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(work1, dest)
        End Function

    End Class
End Namespace
