' Converts V42 weekly timer settings to V40, covering the timer entity, its collection of weekly
' timer settings, and the lunch-time and overtime parameter objects. Each method passes its
' arguments unchanged to the same-named method in
' DataConvertV42.UnityToUnity.V42toV40.Admin.CWeeklyTimer and returns that result, so this class
' holds no state and needs no call order.
Namespace V42toV40.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert One Data Entity
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting,DeviceGeneralFunction;</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef and the V40 result is returned as well; ConvertLunchTime and
            ' ConvertOverTime follow the same pattern.
            Return DataConvertV42.UnityToUnity.V42toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Weekly Timer Setting
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' This is the only method here without a dest argument, so the caller always receives
            ' the collection built by the target method.
            Return DataConvertV42.UnityToUnity.V42toV40.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' Empty Class for Lunch Time Setting 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            , ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time and overtime are separate parameter types, so each part has its own entry
            ' point apart from the whole-timer ConvertItem.
            Return DataConvertV42.UnityToUnity.V42toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Over Time Setting 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime _
            , ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Mirrors ConvertLunchTime for the COverTime parameter type.
            Return DataConvertV42.UnityToUnity.V42toV40.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function


    End Class
End Namespace
