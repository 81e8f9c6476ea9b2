' Converts V4.0 weekly timer data to V3.1: the timer, its setting collection, lunch time and
' overtime. Each method calls this part's V40toV32 converter first, and its V3.2 result goes
' directly into the matching v3 V32toV31 converter. The item, lunch-time and overtime methods pass
' Nothing to the first step and the caller's dest to the second. The list method takes no
' destination at all.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Admin
    ''' <summary>
    ''' V4.0 data reaches V3.1 through V3.2: this part's V40toV32 step, then the v3 DataConvertV32 V32toV31 step.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The V3.2 timer is created by the inner call and never stored. The returned V3.1 timer
        ''' comes from the outer call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The whole V4.0 setting collection becomes V3.2 before the V32toV31 ConvertList sees any
        ''' of it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        ''' <summary>
        ''' Lunch time can be converted without a whole timer. It follows the same order: Nothing
        ''' first, then dest.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Overtime follows the same two-step order. The value returned is the V32toV31 result.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function
    End Class
End Namespace
