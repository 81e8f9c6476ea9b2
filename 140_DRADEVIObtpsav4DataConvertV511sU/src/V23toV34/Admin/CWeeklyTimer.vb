' Converts weekly-timer settings, lunch time and overtime from V2.3 to V3.4 through an
' intermediate V3.0 form. Each method runs the matching V2.3-to-V3.0 converter with no
' destination. It then hands that temporary object to the V3.0-to-V3.4 converter of the same name.
' The caller's dest goes to the second stage only, when the method takes one. The methods keep no
' state and do not depend on each other, so any of them can be called alone.
Namespace V23toV34.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert V2.3 Item to V3.4 Item
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Intermediate V3.0 timer; it is local, so nothing from the first stage outlives this
            ' call.
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Convert V2.3 Item to V3.0 Item
            temp = UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' Convert V3.0 Item to V3.4 Item
            Return UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(temp, dest)
        End Function
 
        ''' <summary>
        ''' WeeklyTimerSettingList_2_3 to WeeklyTimerSettingList_3_4
        ''' </summary>
        ''' <param name="source">Common Information</param>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim Results As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection is produced anew at each stage rather than filled into an
            ' existing list, since neither converter is given a destination.
            temp = UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Results = UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(temp)
            Return Results
        End Function
 
        ''' <summary>
        ''' LunchTime_2.3 to LunchTime_3.4
        ''' </summary>
        ''' <param name="source">Common Information</param>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim Results As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The first stage gets Nothing and the second gets the caller's dest. The returned
            ' V3.4 value is the one to use.
            temp = UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Results = UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(temp, dest)

            Return Results
        End Function
   

        ''' <summary>
        ''' OverTime_2.3 to OverTime_3.4
        ''' </summary>
        ''' <param name="source">Common Information</param>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim Results As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime is converted the same way, and no error handling surrounds the calls, so an
            ' exception in either stage reaches the caller.
            temp = UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Results = UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(temp, dest)

            Return Results

        End Function

     
    End Class
End Namespace
