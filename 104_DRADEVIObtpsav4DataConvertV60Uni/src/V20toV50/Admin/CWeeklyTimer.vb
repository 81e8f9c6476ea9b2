' Converts v2.0 weekly timer settings, their setting collections, lunch time and over time to
' v5.0. It nests the V20toV23 and V23toV30 converters of the same name and then calls the V30toV50
' converter. The Imports make Parameter.* resolve to the v5.0 Permanent parameter types. In each
' item method, the v2.3 and v3.0 locals start as Nothing and only the final hop receives the
' caller's dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter


Namespace V20toV50.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
                                    , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim weeklytimer23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        Dim weeklytimer As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' The inner call runs first, and its v2.3 result goes straight into the V23toV30 step.
        ' weeklytimer is then reassigned from that step's return value.
        weeklytimer = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, weeklytimer23), weeklytimer)
        Return V30toV50.Admin.CWeeklyTimer.ConvertItem(weeklytimer, dest)

    End Function

    ''' <summary>
    ''' A collection is converted without a destination: each hop's returned collection is what the
    ''' next hop consumes.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                            ) As Parameter.CWeeklyTimerSettingCollection

        Dim list As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
        list = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
        Return V30toV50.Admin.CWeeklyTimer.ConvertList(list)

    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            , ByRef dest As Parameter.CLunchTime _
                                            ) As Parameter.CLunchTime

        Dim lunchtime23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim lunchtime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        ' Same nesting as ConvertItem: v2.0 lunch time becomes v2.3, then v3.0 in lunchtime,
        ' before the v5.0 step.
        lunchtime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, lunchtime23), lunchtime)
        Return V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(lunchtime, dest)

    End Function

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
                                            , ByRef dest As Parameter.COverTime _
                                            ) As Parameter.COverTime

        Dim overtime23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        ' Despite the local's name, lunchtime here holds the v3.0 COverTime produced from the
        ' over-time source.
        Dim lunchtime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        lunchtime = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, overtime23), lunchtime)
        ' The v3.0 over time and the caller's dest go to the V30toV50 step, whose result is
        ' returned.
        Return V30toV50.Admin.CWeeklyTimer.ConvertOverTime(lunchtime, dest)

    End Function

End Class
End Namespace
