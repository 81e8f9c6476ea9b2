' Converts v2 weekly timer data to the V50 model: the timer itself, its setting collection, and
' its lunch-time and overtime parameters. Each shared method walks the same three hops in order:
' v2.DataConvertV23 from V20 to V23, v3.DataConvertV30 from V23 to V30, then v4.DataConvertV65
' from V30 to V50. The intermediate hops get Nothing as destination. Where there is a caller's
' dest, it reaches only the final hop.
Namespace V20toV50.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' oDestV23 and oDestV30 hold converter results, not the caller's dest. The steps must run in
    ''' this order because each hop takes the previous hop's output type.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(oDestV23, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(oDestV30, dest)
    End Function
    ''' <summary>
    ''' Unlike the other three methods, takes no destination. The collection returned by the
    ''' V30-to-V50 step is the result, with the V20 and V23 conversions nested in one expression.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim oDestV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
        Return v4.DataConvertV65.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(oDestV30)
    End Function
    ''' <summary>
    ''' Converts the lunch-time parameter separately through the weekly-timer converters at every
    ''' version, handing dest only to the V30-to-V50 step.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(oDestV23, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(oDestV30, dest)
    End Function
    ''' <summary>
    ''' Mirrors ConvertLunchTime for the overtime parameter, with dest forwarded ByRef to the
    ''' V30-to-V50 step only.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim oDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        Dim oDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(oDestV23, Nothing)
        Return v4.DataConvertV65.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(oDestV30, dest)
    End Function
End Class
End Namespace
