' Converts weekly timer settings and their lunch-time, overtime and timer-setting-list parts from
' v2.3 to v3.4. Each method converts the v2.3 object to v3.0 with the V23toV30 converter, then to
' v3.4 with the V30toV34 converter of the same name. The results of those converters are returned
' unchanged.
Namespace V23toV34.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Nothing is given as the destination of the first step. The caller's dest is handed only
        ''' to the V30toV34 call, which produces the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Takes no destination, so the v3.4 collection returned is the one built by the V30toV34
        ''' ConvertList from the intermediate v3.0 collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' Uses the same two-step chain as ConvertItem, applied to the lunch-time parameter.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function


        ''' <summary>
        ''' Uses the same two-step chain, applied to the overtime parameter.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function
    End Class
End Namespace
