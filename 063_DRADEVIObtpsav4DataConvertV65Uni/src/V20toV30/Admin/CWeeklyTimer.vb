' Converts v2.0 weekly-timer settings to v3.0 by chaining two converters. Each method calls the
' V20toV23 method of the same name, then feeds its result to the V23toV30 method, which returns
' the v3.0 object.
Namespace V20toV30.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' The whole timer item: the first hop receives Nothing as its destination, and the caller's
    ''' dest goes only to the second hop.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        Return V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' The timer-setting collection takes the same two steps but has no destination argument.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
    End Function
    ''' <summary>
    ''' The lunch-time parameter follows the same chain: Nothing into the first hop, then dest into
    ''' the second.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' The overtime parameter takes the same route as ConvertLunchTime, with dest used only by the
    ''' V23toV30 call.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        Return V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
    End Function
End Class
End Namespace
