Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV53.Admin.CWeeklyTimer
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V53toV422.Admin.CWeeklyTimer

Namespace V40toV422.Admin
    ''' <summary>
    ''' V4.0 to V4.2.2 through the V5.3 hub: DataConvertV401's V40toV53, then V53toV422 (a default CAppOption).
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As SrcDevice.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DstDevice.AdminSetting.Permanent.CWeeklyTimer) As DstDevice.AdminSetting.Permanent.CWeeklyTimer
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As SrcDevice.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DstDevice.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return SecondStep.ConvertList(FirstStep.ConvertList(sourceList))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As SrcDevice.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DstDevice.AdminSetting.Permanent.Parameter.CLunchTime) As DstDevice.AdminSetting.Permanent.Parameter.CLunchTime
            Return SecondStep.ConvertLunchTime(FirstStep.ConvertLunchTime(source, Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As SrcDevice.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DstDevice.AdminSetting.Permanent.Parameter.COverTime) As DstDevice.AdminSetting.Permanent.Parameter.COverTime
            Return SecondStep.ConvertOverTime(FirstStep.ConvertOverTime(source, Nothing), dest)
        End Function

    End Class
End Namespace
