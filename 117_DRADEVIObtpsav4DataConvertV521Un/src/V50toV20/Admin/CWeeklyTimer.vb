' Converts weekly timer settings, their setting collections, and the lunch-time and overtime
' parameters from V50 to V20. Each value runs through the V50-to-V30, V30-to-V23 and V23-to-V20
' converters in turn, and each step's result is the next step's source. The item methods first
' make sure the caller's ByRef dest exists. As a result, the final step always receives an object,
' and the caller's variable references it afterwards.
Namespace V50toV20.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As V4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        Dim destV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' Creating dest before the chain runs means a caller that passed Nothing still ends up
        ' holding a V20 object. The V30 and V23 intermediates stay Nothing for their own steps.
        If dest Is Nothing Then
            dest = New V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(V4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(V4.DataConvertV521.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, destV30), destV23), dest)
    End Function

    ''' <summary>
    ''' No destination is involved here. Each step's returned collection is the input of the next
    ''' step, and the collection from the V23-to-V20 step is returned.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(V4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V4.DataConvertV521.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

        Dim destV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        ' This is the same dest preparation as in ConvertItem, applied to the lunch-time parameter
        ' before its three-step chain.
        If dest Is Nothing Then
            dest = New V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(V4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V4.DataConvertV521.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, destV30), destV23), dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        Dim destV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        ' This is the same dest preparation as in ConvertItem, applied to the overtime parameter
        ' before its three-step chain.
        If dest Is Nothing Then
            dest = New V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(V4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V4.DataConvertV521.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, destV30), destV23), dest)
    End Function


End Class
End Namespace
