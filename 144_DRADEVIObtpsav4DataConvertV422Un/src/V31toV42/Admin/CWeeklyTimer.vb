' Converts V3.1 permanent weekly-timer admin settings to V4.2 by forwarding every call to the
' same-named class in DataConvertV42.UnityToUnity.V31toV42.Admin. The methods cover the timer as a
' whole, its collection of weekly settings, and the lunch-time and overtime parameters under
' Permanent.Parameter. Each one returns the delegated result unchanged, and none inspects or
' alters the data. Any rule about how timer values map between the two versions therefore lives in
' the delegated class, not here.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter

Namespace V31toV42.Admin
    ''' <summary>
    ''' CWeeklyTimer
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' CWeeklyTimer
        ''' </summary>
        ''' <param name="source">CWeeklyTimer(Array)</param>
        ''' <param name="dest">CWeeklyTimer(Array)</param>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        '------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is passed ByRef straight through. An instance that the delegated ConvertItem
            ' creates or replaces is seen by the caller both in dest and in the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' CWeeklyTimerCollection
        ''' </summary>
        ''' <param name="sourceList">CWeeklyTimerCollection(ArrayList)</param>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        '------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Takes a CWeeklyTimerSettingCollection rather than CWeeklyTimer objects. No
            ' destination collection is passed in, so the result is whatever V4.2 settings
            ' collection the delegated ConvertList returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' CLunchTime
        ''' </summary>
        ''' <param name="source">CLunchTime(Array)</param>
        ''' <param name="dest">CLunchTime(Array)</param>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        '------------------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Forwards one CLunchTime together with its ByRef dest. A dest the caller already
            ' holds is passed on as is, and the object the delegated method returns is handed back
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function


        '------------------------------------------------------------------------------
        ''' <summary>
        ''' COverTime
        ''' </summary>
        ''' <param name="source">COverTime(Array)</param>
        ''' <param name="dest">COverTime(Array)</param>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        '------------------------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same pattern for one COverTime: source and the ByRef dest go to the delegated
            ' ConvertOverTime, and its return value is returned without change.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
