Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV34.Admin

    ''' <summary>
    ''' Weekly timer settings from V322 to V34. All four methods forward to DataConvertV34's
    ''' CWeeklyTimer. The lunch time and overtime converters are exposed separately from the whole
    ''' timer.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Instance"

        ''' <summary>
        ''' Convert the WeeklyTimer
        ''' </summary>
        ''' <param name="source">Source of target.</param>
        ''' <param name="dest">Destination of target.</param> 
        ''' <returns>Destinaion of WeeklyTimer if it's converted.</returns>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert the WeeklyTimerSettingCollection
        ''' </summary>
        ''' <param name="source">Source of target.</param>
        ''' <returns>Destinaion of WeeklyTimerSettingCollection if it's converted.</returns>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' This has no dest argument, so the caller gets only the returned collection.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Admin.CWeeklyTimer.ConvertList(source)

        End Function

        ''' <summary>
        ''' Convert the LunchTime
        ''' </summary>
        ''' <param name="source">Source of target.</param>
        ''' <param name="dest">Destination of target.</param> 
        ''' <returns>Destinaion of LunchTime if it's converted.</returns>
        Public Shared Function ConvertLunchTime( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' dest is ByRef, so the delegate may replace the caller's object instead of filling
            ' it.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' Convert the OverTime
        ''' </summary>
        ''' <param name="source">Source of target.</param>
        ''' <param name="dest">Destination of target.</param> 
        ''' <returns>Destinaion of OverTime if it's converted.</returns>
        Public Shared Function ConvertOverTime( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same ByRef rule as ConvertLunchTime. A replacement made by the delegate reaches the
            ' caller.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function


#End Region

    End Class

End Namespace
