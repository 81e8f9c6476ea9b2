' Converts V67 weekly timer data, with its lunch-time and overtime parts, to the V23 model. Each
' method first converts to V30 and then converts that result to V23. ConvertList converts a whole
' settings collection and returns a new one.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2

Namespace V67toV23.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim vd As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            vd = V67toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' dest is created here before the V30-to-V23 call rather than left to that call.
            ' Because dest is ByRef, the caller's variable then refers to the same new object that
            ' is returned.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertItem(vd, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim vs As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            vs = V67toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return V30toV23.Admin.CWeeklyTimer.ConvertList(vs)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim vd As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The V30 intermediate is always a new object, so the caller's dest is changed only by
            ' the final step.
            vd = V67toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(vd, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim vd As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            vd = V67toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Same pattern as ConvertLunchTime: create dest when missing, then fill it through the
            ' V30-to-V23 conversion.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(vd, dest)
        End Function

    End Class

End Namespace
