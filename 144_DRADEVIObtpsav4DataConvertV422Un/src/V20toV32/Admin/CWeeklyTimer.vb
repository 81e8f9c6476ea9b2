' Converts v2 weekly timer settings, their setting collection, and their lunch-time and overtime
' parameters into V32 objects. No conversion happens in this code itself. Each method hands its
' input to the V20toV23 converter, passes that result to V23toV30, and passes that result to
' V30toV32, returning what the last stage gives back. The nesting fixes the order, because each
' stage accepts only the previous stage's output type. The caller's destination object reaches
' only the final stage; the inner stages get Nothing.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent

'----2018/02/27----
Namespace V20toV32.Admin
    ''' <summary>
    ''' Shared static wrappers with no state, so the calls may be made in any order.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The ByRef dest is forwarded to the V30toV32 stage alone, so that stage may replace the
        ''' caller's reference.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            '----2015/11/18----
            Return DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
            '----2015/11/18----
        End Function

        ''' <summary>
        ''' Takes no destination; the result is whatever new collection the V30toV32 ConvertList
        ''' returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '----2015/11/18----
            Return DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
            '----2015/11/18----
        End Function

        ''' <summary>
        ''' Lunch time is converted apart from the timer, through the same three stages in the same
        ''' order.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            '----2015/11/18----
            Return DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
            '----2015/11/18----
        End Function

        ''' <summary>
        ''' Overtime follows the same chain; only the outermost call sees dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            '----2015/11/18----
            Return DataConvertV422.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
            '----2015/11/18----
        End Function

    End Class
End Namespace
'----2018/02/27----
