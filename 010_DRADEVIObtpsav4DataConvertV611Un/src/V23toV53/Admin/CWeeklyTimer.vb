' Converts weekly timer data from 2.3 to 5.3 in two stages. Each method first calls the matching
' v3 V23toV30 CWeeklyTimer method to get a 3.0 intermediate, then hands it to the same-named
' method of the v4 V30toV53 CWeeklyTimer. The intermediate lives only in a local, so the caller
' never sees 3.0 data. The timer, its setting list, lunch time and overtime each have their own
' method, and each converts independently.
Namespace V23toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Nothing is given as the 3.0 destination, so stage one returns its own object. The
            ' caller's dest is passed only to stage two, whose result is returned.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(temp, dest)

        End Function



        ''' <summary>
        ''' WeeklyTimerSettingList
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting list takes no destination at either stage, so the 5.3 list returned is
            ' the one the v4 converter produces.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(temp)

        End Function


        ''' <summary>
        ''' LunchTimeInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Uses the same two-stage pattern for the lunch-time parameter alone.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(temp, dest)

        End Function



        ''' <summary>
        ''' OverTimeInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Uses the same two-stage pattern for the overtime parameter alone; an exception in
            ' stage one stops the call before stage two runs.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(temp, dest)

        End Function



    End Class
End Namespace
