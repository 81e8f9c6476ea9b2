Imports SrcDevice = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports TargetStep = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer

Namespace V23toV30.Admin
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As SrcDevice.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DstDevice.AdminSetting.Permanent.CWeeklyTimer) As DstDevice.AdminSetting.Permanent.CWeeklyTimer
            Return TargetStep.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As SrcDevice.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DstDevice.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return TargetStep.ConvertList(sourceList)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As SrcDevice.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DstDevice.AdminSetting.Permanent.Parameter.CLunchTime) As DstDevice.AdminSetting.Permanent.Parameter.CLunchTime
            Return TargetStep.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As SrcDevice.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DstDevice.AdminSetting.Permanent.Parameter.COverTime) As DstDevice.AdminSetting.Permanent.Parameter.COverTime
            Return TargetStep.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
