' Converts V40 weekly timer settings into V32 types: the whole timer, its setting list, and its
' lunch-time and overtime parts. Every method forwards unchanged to the same-named method on
' DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer and returns its result. The
' single-object converters take their target ByRef and hand it straight on.
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V40toV32.Admin
    Public Class CWeeklyTimer
#Region " Methods "
        Public Shared Function ConvertItem(ByVal source As V40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V32.Device.AdminSetting.Permanent.CWeeklyTimer) As V32.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts only the setting collection; it has no destination argument, so the result is
        ''' whatever the forwarded call returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' Lunch time and overtime have their own converters, so these parts can be converted
        ''' without the rest of the timer.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As V40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V32.Device.AdminSetting.Permanent.Parameter.COverTime) As V32.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

#End Region
    End Class
End Namespace
