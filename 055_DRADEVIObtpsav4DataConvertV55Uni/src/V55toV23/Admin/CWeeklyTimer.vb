Option Strict On
Option Explicit On
Option Compare Binary

Namespace V55toV23.Admin

    ''' <summary>
    ''' Weekly timer, lunch time and over time settings are taken from V5.5 to V2.3. Each is first
    ''' converted to V3.0, and that result is handed to the V3.0 to V2.3 converter.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ConvertItem From V5.5 To V2.3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            '	Convert from V5.5 to V3.0
            Dim v31WeeklyTimer As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer =
                V55toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            'Check weekly timer value
            If dest Is Nothing Then
                ' Creating dest here means the second step always gets an instance. Because dest
                ' is ByRef, the caller's variable also holds the filled object afterwards.
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            '	ConvertFrom V3.0 to V2.3
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v31WeeklyTimer, dest)
        End Function

        ''' <summary>
        ''' ConvertList From V5.5 To V2.3
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '	Convert from V5.5 to V3.0
            Dim v31WeeklyTimerCollection As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection =
                V55toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            '	ConvertFrom V3.0 To V2.3
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v31WeeklyTimerCollection)
        End Function

        ''' <summary>
        ''' ConvertLunchTime From V5.5 To V2.3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '	Convert from V5.5 to V3.0
            Dim v31LunchTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime =
                V55toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            'Check Lunch time
            If dest Is Nothing Then
                ' The weekly timer rule applies here too. A missing lunch time dest is created, so
                ' the caller gets it back through the ByRef parameter.
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            '	ConvertFrom V3.0 to V2.3
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v31LunchTime, dest)
        End Function

        ''' <summary>
        ''' ConvertOverTime From V5.5 To V2.3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime _
                                           , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            '	Convert from V5.5 to V3.0
            Dim v31OverTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime =
                V55toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            'Check Over time
            If dest Is Nothing Then
                ' The same rule applies to over time. A missing dest is created here so that the
                ' second step and the caller both receive an instance.
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            '	ConvertFrom V3.0 To V2.3
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v31OverTime, dest)
        End Function
    End Class
End Namespace
