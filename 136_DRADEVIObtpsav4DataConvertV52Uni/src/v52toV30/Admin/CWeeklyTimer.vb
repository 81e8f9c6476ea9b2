' Brings a 5.2 weekly-timer setting and its parts down to 3.0 in two hops. Each of the four
' methods sends its 5.2 input through the matching v52toV50 method with no destination, so a new
' 5.0 object is built. That object then goes to the same-named V50toV30 method. Only the second
' hop sees the caller's dest, so existing 3.0 objects are filled by that step alone, and the
' intermediate 5.0 object is not kept.
Namespace v52toV30.Admin
    ''' <summary>
    ''' Goes from 5.2 to 3.0 through 5.0: v52toV50, then V50toV30.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The caller's dest is forwarded by reference to the last step only.
            Return V50toV30.Admin.CWeeklyTimer.ConvertItem(v52toV50.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The schedule list takes no destination argument, so a new 3.0 collection is
            ' produced.
            Return V50toV30.Admin.CWeeklyTimer.ConvertList(v52toV50.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-break and overtime settings follow the same two-hop order, with dest reaching
            ' only the V50toV30 step.
            Return V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(v52toV50.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Return V50toV30.Admin.CWeeklyTimer.ConvertOverTime(v52toV50.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function

    End Class
End Namespace
