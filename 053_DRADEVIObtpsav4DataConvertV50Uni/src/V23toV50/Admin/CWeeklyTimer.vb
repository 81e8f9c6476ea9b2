' Converts V23 weekly timer settings to V50 by running the v3 V23toV30 converter and then the v4
' V30toV50 converter. Each method covers one part of the timer: the whole item, its setting list,
' lunch time or overtime. In every two-argument method, the first hop gets Nothing as its
' destination, and only the second hop sees the caller's ByRef dest.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V23toV50.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Converts the whole timer item. Any sub-parts it contains are converted inside the v3 and v4
    ''' converters, not by the methods below.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Converts the timer setting collection. Neither hop takes a destination, so a new V50
    ''' collection is returned.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
    End Function

    ''' <summary>
    ''' Converts the lunch time block. The V30 intermediate comes only from the first hop's return
    ''' value, because that hop is given Nothing.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' Converts the overtime block the same way as lunch time, so both stay consistent.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
        Return v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
    End Function

End Class
End Namespace
