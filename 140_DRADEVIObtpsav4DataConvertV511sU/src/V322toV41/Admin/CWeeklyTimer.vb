' Exposes the V322-to-V41 conversions for the weekly timer setting: the timer itself, its setting
' collection, and the lunch-time and overtime parameters. Each shared method passes its arguments
' unchanged, in the same order, to the same-named method of
' DataConvertV41.UnityToUnity.V322toV41.Admin.CWeeklyTimer and returns that result. The class
' therefore keeps no state and sets no call order of its own, and any change to conversion
' behaviour belongs in the delegated class.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V322toV41.Admin

    Public Class CWeeklyTimer

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     CWeeklyTimer
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CWeeklyTimer</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is passed on ByRef, so if the delegated ConvertItem also takes it ByRef and
            ' replaces it, the caller sees the replacement as well as the returned object.
            Return DataConvertV41.UnityToUnity.V322toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     ConvertList
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>&lt;DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection&gt;</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The collection conversion takes no destination, so the returned V41 collection is
            ' whatever the delegated ConvertList builds.
            Return DataConvertV41.UnityToUnity.V322toV41.Admin.CWeeklyTimer.ConvertList(source)

        End Function
        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time parameter handled with the same pass-through as ConvertItem, with source
            ' and dest forwarded in that order.
            Return DataConvertV41.UnityToUnity.V322toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' ConvertOverTime
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime parameter forwarded the same way; callers should keep the return value,
            ' since that is what the delegated method hands back, whether or not it also fills
            ' dest.
            Return DataConvertV41.UnityToUnity.V322toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class

End Namespace
