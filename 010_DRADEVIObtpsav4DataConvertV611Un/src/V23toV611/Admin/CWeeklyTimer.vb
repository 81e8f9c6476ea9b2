' Converts the administrator weekly timer from V2.3 to V6.11 by way of V3.0. Every method calls
' its namesake in the V2.3-to-V3.0 converter and passes the V3.0 result to its namesake in the
' V3.0-to-V6.11 converter. The whole timer, its list of timer settings, the lunch time and the
' overtime each have their own pair of calls, so a caller can convert just one part. No timer
' field is read or set here.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent,
    DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent,
    DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent,
    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin,
    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV611.Admin
    ''' <summary>
    ''' weekly timer v23  to v611
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WEEKLY TIMER BY V23
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing as the destination makes stage one return a V3.0 timer of its own.
            ' The ByRef dest reaches only stage two.
            Temp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' The caller gets whatever stage two returns, which is built from the intermediate and
            ' not from the V2.3 source directly.
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertItem(Temp, dest)
        End Function

        ''' <summary>
        ''' WEEKLY TIMER BY V23
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The settings collection is converted without any destination, so both stages create
            ' their collections themselves.
            Temp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)


            ' The returned V6.11 collection is built from this V3.0 collection, not from the V2.3
            ' source.
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertList(Temp)
        End Function

        ''' <summary>
        ''' WEEKLY TIMER BY V23
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the item pattern: stage one supplies a V3.0 object, and stage two
            ' receives the caller's dest.
            Temp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertLunchTime(Temp, dest)
        End Function

        ''' <summary>
        ''' WEEKLY TIMER BY V23
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime is converted the same way as lunch time, with Nothing as the destination
            ' for stage one.
            Temp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin.CWeeklyTimer.ConvertOverTime(Temp, dest)
        End Function
    End Class
End Namespace
