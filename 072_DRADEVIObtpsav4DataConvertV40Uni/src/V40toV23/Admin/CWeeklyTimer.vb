' Converts V40 weekly-timer settings to the V23 model by passing the V40-to-V30 converter's output
' to the V30-to-V23 converter. Before the second stage, ConvertItem, ConvertLunchTime and
' ConvertOverTime create an empty V23 object when dest is Nothing. That stage therefore always
' receives a target, and because dest is ByRef, the caller's variable ends up holding it.
' ConvertList takes no destination and returns the chained list result.
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30

Namespace V40toV23.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V30 intermediate is built with a Nothing target before dest is touched, so if
            ' this first stage throws, the caller's dest is left as it was.
            Dim source30vb As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V40toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            Return V30toV23.Admin.CWeeklyTimer.ConvertItem(source30vb, dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v4.DataConvertV40.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV40.UnityToUnity.V40toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function
        ''' <summary>
        ''' The order is the same as in ConvertItem: convert to V30, allocate dest only if the
        ''' caller passed Nothing, then fill it in the V30-to-V23 stage.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim source30vb As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V40toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source30vb, dest)
        End Function
        ''' <summary>
        ''' Here too, the caller's variable receives the newly created COverTime when Nothing was
        ''' passed, since dest is ByRef.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim source30vb As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V40toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source30vb, dest)
        End Function
    End Class
End Namespace
