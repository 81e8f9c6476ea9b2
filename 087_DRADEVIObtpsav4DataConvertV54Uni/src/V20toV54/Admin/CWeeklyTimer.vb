' Converts v2 weekly timer settings into the v54 objects by passing them through three existing
' converters in turn: v20→v23, then v23→v30, then v30→v54. The class keeps no state of its own,
' and each method only composes those calls. For single objects, the two earlier stages are given
' Nothing as their destination, so what each stage returns is what moves on to the next. Only the
' final v30→v54 stage sees the caller's dest.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV54.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The caller's dest goes by reference only to the last stage, so any replacement of dest
        ''' made there reaches the caller. The return value is the v54 weekly timer produced by that
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DataConvertV54.UnityToUnity.V30toV54.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' There is no destination parameter here, so the returned v54 collection is whatever the
        ''' v30→v54 ConvertList builds from the v30 list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV54.UnityToUnity.V30toV54.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' This uses the same three-stage chain as ConvertItem, applied to the lunch-time parameter
        ''' object. Nothing is passed as the destination for the v23 and v30 steps.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DataConvertV54.UnityToUnity.V30toV54.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' The overtime parameter follows the same chain, and only the last stage receives the
        ''' caller's dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV54.UnityToUnity.V30toV54.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
