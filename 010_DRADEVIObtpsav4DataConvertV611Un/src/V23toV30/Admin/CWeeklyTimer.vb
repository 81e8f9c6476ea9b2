' Forwards each 2.3-to-3.0 weekly timer conversion to the same-named method of
' v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer. This covers the timer itself, its
' setting collection, and its lunch-time and overtime parameters. No value is read or changed
' here, so any change to how timers convert belongs in that class. The V23toV53 CWeeklyTimer calls
' those same v3 methods directly as its first stage, so a change there affects both conversion
' paths.
Namespace V23toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Returns the v3 converter's result; dest is passed through as received.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' WeeklyTimerSettingList
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The whole setting collection is converted with no destination argument, so the
            ' result is whatever object the v3 converter returns.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        End Function


        ''' <summary>
        ''' LunchTimeInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Uses the same pass-through pattern as ConvertItem, for the lunch-time parameter
            ' alone.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function


        ''' <summary>
        ''' OverTimeInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Uses the same pass-through pattern for the overtime parameter alone; an exception
            ' from the v3 converter reaches the caller unchanged.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class
End Namespace
