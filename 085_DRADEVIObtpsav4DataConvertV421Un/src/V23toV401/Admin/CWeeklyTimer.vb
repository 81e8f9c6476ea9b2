' Converts V23 weekly timer settings to V401 in a single step, handing every call to the
' same-named method of DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer. Unlike the
' V23toV40 version there is no V30 stage, and the caller's Dest goes directly to that converter.
' The class is stateless. Its four Shared methods cover the timer object, its setting collection,
' lunch time and over time.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV401.Admin
    ''' <summary>
    ''' ~R~Oݒ (APSɂ́A H)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef Dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Source and Dest pass unchanged. ConvertWork holds the result only to return it, so
            ' the caller gets exactly what the V401 converter returns.
            Dim ConvertWork As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertItem(Source, Dest)

            Return ConvertWork
        End Function
        ''' <summary>
        ''' V~R~O(_[WbN)i[p_[Jot^Cݒj
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection converter takes no destination object, so the returned
            ' collection is the only output.
            Dim ConvertWork As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertList(Source)

            Return ConvertWork
        End Function

        ''' <summary>
        ''' V~R~O(_[WbN) > xݒ
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef Dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' CLunchTime converts the same way. Dest is ByRef here, so if the converter it is
            ' passed to also takes it ByRef, a replaced object reaches the caller.
            Dim ConvertWork As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertLunchTime(Source, Dest)

            Return ConvertWork
        End Function

        ''' <summary>
        ''' V~R~O(_[WbN) > ݒ
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef Dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

            ' COverTime follows the same one-step delegation: Dest is forwarded and the
            ' converter's result is returned.
            Dim ConvertWork As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV401.UnityToUnity.V23toV401.Admin.CWeeklyTimer.ConvertOverTime(Source, Dest)

            Return ConvertWork
        End Function

    End Class
End Namespace
