' Converts V23 weekly timer settings to V40 in two steps, V23toV30 then V30toV40, using the
' matching method of DataConvertV421 for each part: the timer object, its setting collection, and
' the lunch time and over time parameters. Every method is Shared and keeps no state. Each gives
' the first stage Nothing as destination, so the V30 value exists only between the two calls.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40.Admin
	''' <summary>
	''' ~R~Oݒ (APSɂ́A H)
	''' </summary>
	''' <remarks></remarks>
    Public Class CWeeklyTimer
#Region "Public Method"

#Region "~R~Oݒ (APSɂ́A H)"
        ''' <summary>
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef Dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Dest is forwarded only to the V30toV40 stage. The V30 intermediate comes from the
            ' V23toV30 ConvertItem alone.
            Return DataConvertV421.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(Source, Nothing), Dest)
        End Function

        ''' <summary>
        ''' V~R~O(_[WbN)i[p_[Jot^Cݒj
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection converters take no destination, so each stage returns its own
            ' collection, which is passed on unchanged.
            Return DataConvertV421.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(Source))
        End Function

        ''' <summary>
        ''' V~R~O(_[WbN) > xݒ
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef Dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' CLunchTime follows the same two-stage pattern: Nothing as the V30 destination, and
            ' the caller's Dest for the V40 result.
            Return DataConvertV421.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(Source, Nothing), Dest)
        End Function

        ''' <summary>
        ''' V~R~O(_[WbN) > ݒ
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal Source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef Dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' COverTime follows the same order, so any change in how V23 over time converts to V30
            ' also shows up in the V40 result.
            Return DataConvertV421.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(Source, Nothing), Dest)
        End Function

#End Region
#End Region

    End Class
End Namespace
