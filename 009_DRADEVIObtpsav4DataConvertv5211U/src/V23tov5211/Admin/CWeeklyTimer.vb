' Converts V23 weekly timer schedules, lunch-time settings and overtime settings to v5211. Each
' method runs the V23-to-V30 converter and passes its V30 output to the same-named V30-to-v5211
' method. The three conversions share no state and can be called in any order.
Namespace V23tov5211.Admin
Public Class CWeeklyTimer

#Region "Weekly Schedule"
    ''' <summary>
    ''' CWeeklyTimerSetting 
    ''' </summary>
    ''' <param name="source">CWeeklyTimerSetting</param>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The collection is converted whole to V30 before the v5211 pass; no destination is taken,
        ' so the returned collection is the only result.
        Return V30tov5211.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
    End Function
#End Region

#Region "Lunch Time"
    ''' <summary>
    ''' CLunchTime
    ''' </summary>
    ''' <param name="source">CLunchTime</param>
    ''' <param name="dest">CLunchTime</param>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Nothing is passed as the V30 destination, so the caller's dest is used only by the v5211
        ' ConvertLunchTime.
        Return V30tov5211.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
    End Function
#End Region

#Region "Over Time"
    ''' <summary>
    ''' COverTime
    ''' </summary>
    ''' <param name="source">COverTime</param>
    ''' <param name="dest">COverTime</param>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Same two-hop order as lunch time, with dest forwarded by reference to the v5211
        ' ConvertOverTime.
        Return V30tov5211.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
    End Function
#End Region

End Class
End Namespace
