' Upgrades v2 weekly-timer settings to the v4 V50 model, covering the timer itself, its
' timer-setting collection, and the lunch-time and over-time parameters. Every method runs the
' same three-stage chain: V20toV23, then V23toV30 from the v3 DataConvertV30 library, then
' V30toV50 from v4 DataConvertV62. Each stage reads only the previous stage's result. The methods
' are independent and stateless. ConvertItem and the two time converters accept a V50 destination
' that reaches only the last stage, while ConvertList has no destination.
Namespace V20toV50.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert object in version 2.0(2.2) into object in 5.0
        ''' </summary>
        ''' <param name="source">WeeklyTimer in version 2.0(2.2)</param>
        ''' <param name="dest">WeeklyTimer in version 5.0</param>
        ''' <returns>WeeklyTimer in 5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            ' _v302 and _v303 are built with Nothing destinations, leaving the caller's dest
            ' untouched until the V30toV50 call.
            Dim _v302 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Dim _v303 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(_v302, Nothing)
            ' dest is passed ByRef, so whatever the final stage leaves in it is visible to the
            ' caller as well as through the returned _v50.
            Dim _v50 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(_v303, dest)

            Return _v50
        End Function

        ''' <summary>
        ''' Convert WeekTimerSetting in v2.0(2.2) into WeekTimerSetting in v5.0
        ''' </summary>
        '''<param name="source">WeekTimerSetting in v2.0(2.2)</param>
        ''' <returns>WeekTimerSetting in v5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Evaluated inside out: the v2 collection is converted to V23 first, and that result
            ' goes straight into the V23toV30 call without being kept.
            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(_v30)
        End Function

        ''' <summary>
        ''' Convert LunchTime in v2.0(2.2) into v5.0
        ''' </summary>
        ''' <param name="source">LunchTime in v2.0(2.2)</param>
        ''' <returns>LunchTime in v5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The lunch time uses the same inside-out chain, with Nothing as destination for both
            ' inner stages; only the final V30toV50 stage gets dest.
            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(_v30, dest)
        End Function

        ''' <summary>
        ''' Convert OverTime in v2.0(2.2) into v5.0
        ''' </summary>
        ''' <param name="source">OverTime in v2.0(2.2)</param>
        ''' <returns>OverTime in v5.0</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Over time follows the lunch-time pattern exactly, through the CWeeklyTimer converter
            ' of every stage.
            Dim _v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(_v30, dest)
        End Function
    End Class
End Namespace
