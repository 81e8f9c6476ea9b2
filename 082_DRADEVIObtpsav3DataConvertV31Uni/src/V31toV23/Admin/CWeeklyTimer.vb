' Converts the weekly timer, its setting list, and its lunch-time and overtime parameters from
' V3.1 to V2.3 through an intermediate V3.0 object. The single-object methods first convert to
' V3.0. If the caller passed no destination, they then create an empty V2.3 object and store it in
' the ByRef dest before calling the V3.0→V2.3 converter.
Namespace V31toV23.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, the caller's variable refers to the new timer after the call,
            ' even when the caller passed Nothing.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(destV30, dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' There is no empty-destination handling here; the result of the V3.0→V2.3 ConvertList
            ' is returned directly.
            Dim destList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(destList)
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same rule as ConvertItem: after the V3.0 step, a Nothing dest is replaced with a new
            ' lunch-time object, and the caller's variable receives it.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(destV30, dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim destV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' As with lunch time, a Nothing dest is replaced with a new overtime object before the
            ' V2.3 step.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DataConvertV31.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(destV30, dest)
        End Function
    End Class
End Namespace
