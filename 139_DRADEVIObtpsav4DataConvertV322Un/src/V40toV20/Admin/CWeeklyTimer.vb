' Converts V4.0 weekly-timer settings to V2.0 types by passing each call to the V40toV20 Admin
' library converter. The settings covered are the timer itself, its setting list, its lunch time
' and its overtime. Each piece can be converted on its own; nothing here ties the calls together
' or keeps state between them.
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.Admin

Namespace V40toV20.Admin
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
        Public Shared Function ConvertItem(ByVal source As v4Object.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so after the call the caller's variable may refer to another object
            ' than the one passed in.
            Return v4Convert.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Copy SettingCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4Object.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Unlike the other three methods, this one takes no destination and returns only what
            ' the library produces from sourceList.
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
        Public Shared Function ConvertLunchTime(ByVal source As v4Object.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time and overtime are separate Parameter types, each with its own library
            ' method, and both take dest ByRef in the same way.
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
        Public Shared Function ConvertOverTime(ByVal source As v4Object.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Returns the library's result unchanged, with no null check on source or dest.
            Return v4Convert.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

#End Region

    End Class
End Namespace
