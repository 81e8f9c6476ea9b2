' Produces 5.1 weekly timer settings, setting collections, and lunch time and overtime parameters
' from 3.0 data in two chained steps. DataConvertV50's 3.0-to-5.0 converter runs first, and the
' V50tov51 converter of the same member runs second. Every member that takes a dest gives Nothing
' to the first step and the caller's dest to the second.
Namespace V30tov51.Admin
    ''' <summary>
    ''' Goes from 3.0 to 5.1 through 5.0: DataConvertV50's V30toV50, then V50tov51.
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate 5.0 timer exists only as an argument to the 5.1 conversion. Only
            ' the caller's dest and the returned value reach the caller.
            Return V50tov51.Admin.CWeeklyTimer.ConvertItem(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The 3.0 collection is converted to a 5.0 collection, and that result goes straight
            ' into the 5.1 ConvertList.
            Return V50tov51.Admin.CWeeklyTimer.ConvertList(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The 5.0 lunch time is produced with Nothing as its destination, then converted to
            ' 5.1 with the caller's ByRef dest.
            Return V50tov51.Admin.CWeeklyTimer.ConvertLunchTime(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows the lunch time chain: the 5.0 step gets Nothing, and the 5.1 step
            ' gets the caller's dest.
            Return V50tov51.Admin.CWeeklyTimer.ConvertOverTime(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function

    End Class
End Namespace
