' Exposes V42-to-V322 conversion of the weekly timer settings as shared pass-through functions
' covering the whole timer, its list of per-entry settings, and its lunch-time and overtime parts.
' No state is held between calls, and each function only forwards its arguments and returns the
' result. The parts can therefore be converted separately or in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V42toV322.Admin

    ''' <summary>WeeklyTimer convert class.</summary>
    Public Class CWeeklyTimer

#Region "Convert"

        ''' <summary>V42 WeeklyTimer class to V322 WeeklyTimer class Convert.</summary>
        ''' <param name="source">V42 WeeklyTimer class</param>
        ''' <param name="dest">V322 WeeklyTimer class</param>
        ''' <returns>V322 WeeklyTimer class</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DataConvertV42.UnityToUnity.V42toV322.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Takes the settings collection on its own and returns a new V322 collection rather than
        ''' filling an existing one, so there is no dest argument here.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DataConvertV42.UnityToUnity.V42toV322.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' dest is ByRef, so an object created or replaced by the forwarded call can reach the
        ''' caller's variable as well as being returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return DataConvertV42.UnityToUnity.V42toV322.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' Follows the same ByRef dest pattern as the lunch-time converter; null and error handling
        ''' are left to the forwarded member.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

            Return DataConvertV42.UnityToUnity.V42toV322.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

#End Region

    End Class

End Namespace
