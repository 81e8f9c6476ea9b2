' Converts weekly timer settings, their setting lists, lunch time and overtime from V53 to V20 by
' passing each through the V53-to-V30, V30-to-V23 and V23-to-V20 converters in turn. Each of the
' three single-object methods first builds the V23 object, then makes sure a V20 destination
' exists before the last stage writes into it. A caller passing Nothing therefore gets the new
' object back through the ByRef dest as well as through the return value.
Namespace V53toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V23 result is kept in a local so that dest can be created, if needed, before the
            ' final conversion fills it.
            Dim oV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v4.DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(oV23, dest)
        End Function
        ''' <summary>
        ''' Lists go through all three list converters with no destination, and the final stage's
        ''' result is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same three stages, with the intermediate objects created
            ' fresh by passing Nothing.
            Dim oV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v4.DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(oV23, dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the same pattern: convert to V23 first, then create dest if it is
            ' Nothing, then fill it in the last stage.
            Dim oV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV72.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v4.DataConvertV72.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            If dest Is Nothing Then dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(oV23, dest)
        End Function
    End Class
End Namespace
