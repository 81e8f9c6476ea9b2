Namespace V20toV53.Admin
    ''' <summary>
    ''' Converts a V20 weekly timer to V53 by chaining V20 to V23, V23 to V30 and V30 to V53. The
    ''' whole timer, its settings list, lunch time and overtime each pass through the same three
    ''' stages. In every case the inner stages get Nothing and only the final stage sees dest.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert dataitem from V20.
        ''' </summary>
        ''' <param name="source">Type is V20.</param>
        ''' <param name="dest">Type is V53.</param>
        ''' <returns>Type is V53.</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Inner calls run first; their results are new intermediate objects that are handed
            ' straight on.
            Return V30toV53.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(
                                                           v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Convert dataitem from V20.
        ''' </summary>
        ''' <param name="source">Type is V20.</param>
        ''' <returns>Type is V53.</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No destination is taken; the V53 settings collection reaches the caller only as the
            ' return value.
            Return V30toV53.Admin.CWeeklyTimer.ConvertList( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function
        ''' <summary>
        ''' Convert dataitem from V20.
        ''' </summary>
        ''' <param name="source">Type is V20.</param>
        ''' <param name="dest">Type is V53.</param>
        ''' <returns>Type is V53.</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same three-stage chain as ConvertItem, applied to lunch time alone. This lets a
            ' caller convert it separately and still get the stage versions the whole timer uses.
            Return V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function
        ''' <summary>
        ''' Convert dataitem from V20.
        ''' </summary>
        ''' <param name="source">Type is V20.</param>
        ''' <param name="dest">Type is V53.</param>
        ''' <returns>Type is V53.</returns>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Return V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
