' Converts weekly timer settings from the V31 model to the V30 model. ConvertItem handles the
' whole timer. ConvertList handles the collection of weekly settings. ConvertLunchTime and
' ConvertOverTime handle the lunch break and overtime parameters on their own. Each method passes
' its arguments to the method of the same name on the v3 DataConvertV31 UnityToUnity converter and
' returns that result.
Imports DRADEVIO.bt.psa.v3

Namespace V31toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimer移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The whole timer object is converted by the v3 converter from the source and
            ' destination as given.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' CWeeklyTimerCollection移送処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The weekly setting collection is converted by the v3 converter, apart from the rest
            ' of the timer.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function


        ''' <summary>
        ''' 昼休み移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' The lunch break parameter is converted by the v3 converter, which lets callers
            ' convert it apart from the full timer.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 残業移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The overtime parameter is converted by the v3 converter, which lets callers convert
            ' it apart from the full timer.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function
    End Class
End Namespace
