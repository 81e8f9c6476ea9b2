' Converts V511s weekly-timer admin settings to the V30 model in two steps through V50: FirstStep
' (V511stoV50), then SecondStep (V50toV30). This covers the timer item, its setting collection,
' and the lunch-time and over-time parameters. Each method nests the two calls, so the V50 object
' never reaches the caller.
Imports SrcDevice = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DstDevice = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports FirstStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Admin.CWeeklyTimer
Imports SecondStep = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CWeeklyTimer

Namespace V511stoV30.Admin
    ''' <summary>
    ''' V5.1.1s to V3.0 through part 053's V5.0: V511stoV50, then V50toV30 (a default CAppOption, colour kept, tracks kept).
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' FirstStep is given Nothing as destination since its V50 output is only passed along; the
        ''' caller's ByRef dest goes to SecondStep only.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcDevice.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DstDevice.AdminSetting.Permanent.CWeeklyTimer) As DstDevice.AdminSetting.Permanent.CWeeklyTimer
            Return SecondStep.ConvertItem(FirstStep.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The V50 collection from FirstStep is the sole input to SecondStep.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As SrcDevice.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DstDevice.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return SecondStep.ConvertList(FirstStep.ConvertList(sourceList))
        End Function

        ''' <summary>
        ''' The same two-step pattern applies: Nothing for the intermediate V50 lunch time, and the
        ''' caller's dest for the final V30 one.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As SrcDevice.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DstDevice.AdminSetting.Permanent.Parameter.CLunchTime) As DstDevice.AdminSetting.Permanent.Parameter.CLunchTime
            Return SecondStep.ConvertLunchTime(FirstStep.ConvertLunchTime(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Over-time counterpart of ConvertLunchTime, with the same order of steps.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As SrcDevice.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DstDevice.AdminSetting.Permanent.Parameter.COverTime) As DstDevice.AdminSetting.Permanent.Parameter.COverTime
            Return SecondStep.ConvertOverTime(FirstStep.ConvertOverTime(source, Nothing), dest)
        End Function

    End Class
End Namespace
