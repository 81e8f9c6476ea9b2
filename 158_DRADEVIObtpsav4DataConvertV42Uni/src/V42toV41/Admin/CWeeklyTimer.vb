Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DstDevice = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV53.Admin.CWeeklyTimer
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V53toV41.Admin.CWeeklyTimer

Namespace V42toV41.Admin
    ''' <summary>
    ''' V4.2 to V4.1 through the V5.3 hub: V42toV53, then DataConvertV41's V53toV41
    ''' (a default CAppOption, colour and tracks kept).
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
