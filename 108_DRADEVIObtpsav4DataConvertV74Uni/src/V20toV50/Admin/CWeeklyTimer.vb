' Upgrades weekly timer settings, their setting collections, and lunch-time and overtime
' parameters from V20 to V50. Each method nests three converters of the same name, V20→V23, then
' V23→V30, then V30→V50, so every intermediate version is produced and consumed inside one
' expression. No state is shared between methods. The innermost two stages always get Nothing as
' the destination, while the caller's destination, where there is one, reaches only the V30→V50
' call.
Namespace V20toV50.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The timer object passes through all three stages, and dest is used only in the last one.
        Return v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' The collection is converted by chained single-argument ConvertList calls. No destination is
    ''' passed at any stage, and the V50 collection is the return value.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                       As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function
    ''' <summary>
    ''' Lunch time follows the same three-stage chain, with Nothing for the V23 and V30
    ''' destinations.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                   ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                   As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function
    ''' <summary>
    ''' Overtime uses the same path, so a change to one stage's signature affects every method here.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                  ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                  As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
        Return v4.DataConvertV74.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
