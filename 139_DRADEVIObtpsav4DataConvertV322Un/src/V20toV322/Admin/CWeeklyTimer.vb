' Converts weekly timer data, its setting collection and its lunch time and overtime parameters
' from the v2 model to V322. Every function runs the matching function of the V20toV23, V23toV40
' and V40toV322 converters in that order, feeding each result into the next. A change in how
' fields map therefore belongs in one of those stages, not here.
Namespace V20toV322.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' The intermediate stages receive Nothing as destination; the caller's dest is passed only to
    ''' the final V40toV322 stage.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        Return UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Collections carry no destination object; each stage returns the collection that is handed to
    ''' the next.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    ''' <summary>
    ''' Lunch time follows the same chain as a standalone parameter, with the caller's dest used
    ''' only at the last stage.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
        Return UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
