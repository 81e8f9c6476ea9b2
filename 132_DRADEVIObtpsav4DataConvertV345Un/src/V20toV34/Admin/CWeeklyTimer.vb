' Weekly timer settings, with their lunch-time and overtime parameters, are converted from v2 to
' v34. Each value goes through the same-named v2 to v23, v23 to v30 and v30 to v34 converters in
' turn. In every method with a dest argument, the first two stages get Nothing and only the last
' stage gets the caller's dest.
Namespace V20toV34.Admin

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ConvertItem = V30toV34.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' The setting collection is converted stage by stage with no destination argument, and the
        ''' final v34 collection is returned as the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ConvertList = V30toV34.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function
        ''' <summary>
        ''' Lunch time is converted as a standalone parameter with the same three-stage chain, so it
        ''' does not depend on ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ConvertLunchTime = V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' Overtime follows the same pattern as lunch time, with the caller's dest reaching only
        ''' the v30 to v34 stage.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            ConvertOverTime = V30toV34.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function
    End Class

End Namespace
