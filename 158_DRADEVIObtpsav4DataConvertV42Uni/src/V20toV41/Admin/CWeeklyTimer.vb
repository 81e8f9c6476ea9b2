' Converts v2.0 permanent weekly timer data to v4.1 by forwarding to the DataConvertV41 V20toV41
' CWeeklyTimer converter: the whole timer, its setting collection, and its lunch-time and overtime
' parameters. No method adds logic of its own, so behaviour on Nothing or bad input is that of the
' forwarded call.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V20toV41.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Device.AdminSetting.Permanent.CWeeklyTimer) As Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' The setting collection has no dest argument, so the converted collection is available
        ''' only as the return value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertList(source)
        End Function
        ''' <summary>
        ''' dest is ByRef here, so if the forwarded converter also takes it ByRef, a reassignment
        ''' there reaches the caller as well as being returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.CLunchTime) As Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Device.AdminSetting.Permanent.Parameter.COverTime) As Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
