' Converts V2.3 weekly-timer data to V3.1: the timer itself, its collection of timer settings, and
' its lunch-time and overtime parameters. Every method calls the V23ToV30 converter with Nothing
' as destination, then hands that V3.0 result to the same-named V30toV31 method and returns its
' V3.1 object. Null or invalid input is handled by whichever stage meets it first.
Namespace V23toV31.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            Return V30toV31.Admin.CWeeklyTimer.ConvertItem(V23ToV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' No destination is taken; the collection returned by the V30toV31 stage is the only
        ''' result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return V30toV31.Admin.CWeeklyTimer.ConvertList(V23ToV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' dest is used only at the V3.1 stage and is ByRef, so a replacement assigned there can
        ''' reach the caller if that method's parameter is ByRef too.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return V30toV31.Admin.CWeeklyTimer.ConvertLunchTime(V23ToV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            Return V30toV31.Admin.CWeeklyTimer.ConvertOverTime(V23ToV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function

    End Class
End Namespace
