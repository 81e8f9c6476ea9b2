Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.Admin
Imports v2Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent

Namespace V40toV23.Admin
    ''' <summary>
    ''' Converts V4.0 weekly timer settings to the V2.3 types. Option Strict is left to the project
    ''' setting in this file.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Shared Function"

        ''' <summary>
        ''' Copy WeeklyTimer 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As v4Object.CWeeklyTimer, ByRef dest As v2Object.CWeeklyTimer) As v2Object.CWeeklyTimer

            ' dest is ByRef. A replacement made by a ByRef library parameter reaches the caller.
            Return v4Convert.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Copy SettingCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4Object.Parameter.CWeeklyTimerSettingCollection) As v2Object.Parameter.CWeeklyTimerSettingCollection

            ' No destination is taken. The caller gets whatever collection the library returns.
            Return v4Convert.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' Copy LunchTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v4Object.Parameter.CLunchTime, ByRef dest As v2Object.Parameter.CLunchTime) As v2Object.Parameter.CLunchTime

            ' Lunch time and overtime convert separately from the full timer.
            Return v4Convert.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' Copy OverTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertOverTime(ByVal source As v4Object.Parameter.COverTime, ByRef dest As v2Object.Parameter.COverTime) As v2Object.Parameter.COverTime

            Return v4Convert.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

#End Region

    End Class
End Namespace
