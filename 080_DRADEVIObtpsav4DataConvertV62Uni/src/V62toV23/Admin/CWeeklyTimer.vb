' Converts V62 weekly-timer settings, their setting list, lunch time and overtime to V23,
' converting each to V30 first and then to V23 through the existing converters. ConvertItem,
' ConvertLunchTime and ConvertOverTime each allocate the V23 target when the caller passes
' Nothing, so the V30→V23 step always receives an object to fill. ConvertList leaves allocation to
' the converters it calls. No field is mapped here, so the carried-over content is decided
' entirely by the two converter stages.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin

Namespace V62toV23.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim iCWeeklyTimerV62 As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' Passing Nothing makes the V62→V30 converter build a fresh intermediate object on
            ' every call.
            Dim iCWeeklyTimerV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertItem(iCWeeklyTimerV62, Nothing)

            ' dest is ByRef, so a newly created V23 object is also written back to the caller's
            ' variable before the V30→V23 step fills it.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(iCWeeklyTimerV30, dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim iCWeeklyTimerSettingCollectionV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                            DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            ' The returned list is whatever the V30→V23 ConvertList builds from the intermediate
            ' V30 list.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(iCWeeklyTimerSettingCollectionV30)
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim iCLunchTimeV62 As CLunchTime = source
            Dim iCLunchTimeV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertLunchTime(iCLunchTimeV62, Nothing)

            ' Same order as ConvertItem: a fresh V30 lunch time, then the V23 target is created if
            ' missing and handed to the final step.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(iCLunchTimeV30, dest)
        End Function

        '2010.05.07 add start 日報修正[ST-NC-099]
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim iCOverTimeV62 As COverTime = source
            Dim iCOverTimeV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertOverTime(iCOverTimeV62, Nothing)

            ' Overtime follows the same order; creating dest before the call ensures the final
            ' converter never receives Nothing as its target.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(iCOverTimeV30, dest)
        End Function
        '2010.05.07 add end 日報修正[ST-NC-099]
    End Class
End Namespace
