' Converts weekly-timer settings from V23 to V421: the timer itself, its setting collection, lunch
' time and overtime. Every method calls the V23toV30 CWeeklyTimer converter first and passes its
' V30 result to the matching V30toV421 method, so all rules for both steps live in those
' converters. The methods share no state and can be called independently, each one handling one
' part of the timer.
Namespace V23toV421.Admin
    ''' <summary>
    ''' Convert data for Weekly Timer features
    ''' </summary>
    ''' <remarks>Migration</remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert data for Weekly Timer features
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' The V30 target starts as Nothing, so the first stage decides which V30 object
            ' carries the data forward.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' Evaluation order matters here. The V30 conversion completes inside the argument list
            ' before the V421 converter receives dest, so a failure in the first stage leaves dest
            ' untouched.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v23TempSource, v30TempDest), dest)
        End Function

        ''' <summary>
        ''' Convert data for Weekly Timer features
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The timer-setting collection is converted whole at each stage. The V30 collection
            ' returned by the inner call is the only input of the outer one.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' Convert data for Weekly Timer features
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            ' As in ConvertItem, Nothing lets the first stage produce the V30 lunch-time object
            ' itself.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' The returned V421 lunch time comes from the second stage, and this method neither
            ' inspects nor changes it.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23TempSource, v30TempDest), dest)
        End Function

        ''' <summary>
        ''' Convert data for Weekly Timer features
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>Migration</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v23TempSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            ' Overtime follows the same Nothing-target pattern, so no prebuilt V30 overtime object
            ' is needed.
            Dim v30TempDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Uses the same two-stage order as ConvertLunchTime: the V30 overtime value is built
            ' first and then mapped onto dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV421.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23TempSource, v30TempDest), dest)
        End Function

    End Class 'CWeeklyTimer
End Namespace
