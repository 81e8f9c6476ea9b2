' Forwards V401-to-V20 conversion of the weekly timer setting, its setting list, and its lunch
' time and overtime parts to the CWeeklyTimer class under DataConvertV401.UnityToUnity.V401toV20.
' Each method returns the delegate's result unchanged and keeps no state, so any change in
' behaviour belongs in the delegate.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V401toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer _
         , ByRef dest As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer) _
         As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest passes ByRef through to the delegate, so a destination it creates reaches the
            ' caller. ConvertLunchTime and ConvertOverTime work the same way.
            Return DataConvertV401.UnityToUnity.V401toV20.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV401.UnityToUnity.V401toV20.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime _
         , ByRef dest As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
         As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DataConvertV401.UnityToUnity.V401toV20.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime _
         , ByRef dest As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime) _
         As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV401.UnityToUnity.V401toV20.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
