' Forwards V23-to-V41 weekly-timer conversions to the UnityToUnity V23toV41 Admin CWeeklyTimer
' converter without adding any logic. This covers the whole timer, its setting collection, and the
' lunch-time and overtime parameters.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent

Namespace V23toV41.Admin
    Public Class CWeeklyTimer
        ''' <Summary>
        ''' Conversion list information
        ''' </Summary>
        Public Shared Function ConvertItem(ByVal source As V23.CWeeklyTimer, ByRef dest As V41.CWeeklyTimer) As V41.CWeeklyTimer

            Return V4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <Summary>
        ''' Conversion list
        ''' </Summary>
        Public Shared Function ConvertList(ByVal source As V23.Parameter.CWeeklyTimerSettingCollection) As V41.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection has no destination parameter, so the result is always the
            ' object returned by the delegate.
            Return V4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertList(source)

        End Function

        ''' <Summary>
        ''' LunchTime Conversion
        ''' </Summary>
        Public Shared Function ConvertLunchTime(ByVal source As V23.Parameter.CLunchTime, ByRef dest As V41.Parameter.CLunchTime) As V41.Parameter.CLunchTime

            ' Lunch time is converted through the delegate, and dest is forwarded ByRef, so the
            ' delegate may replace the caller's reference.
            Return V4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <Summary>
        ''' OverTime Convesion
        ''' </Summary>
        Public Shared Function ConvertOverTime(ByVal source As V23.Parameter.COverTime, ByRef dest As V41.Parameter.COverTime) As V41.Parameter.COverTime

            ' Overtime conversion works like ConvertLunchTime: the result and any reassigned dest
            ' both come from the delegate.
            Return V4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function
    End Class
End Namespace
