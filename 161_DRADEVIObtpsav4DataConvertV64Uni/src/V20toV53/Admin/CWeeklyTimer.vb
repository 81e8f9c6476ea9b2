' Converts V20 weekly timer settings to V53 by chaining the V20 -> V23, V23 -> V30 and V30 -> V53
' stage converters of the same names. This covers the timer itself, its setting collection, lunch
' time and overtime. No state is kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V20toV53.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' The innermost call runs first; the two intermediate stages get Nothing as destination, and
    ''' only the V30 -&gt; V53 stage gets dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Unlike the item converters, ConvertList has no destination parameter and returns the
    ''' collection built by the final stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        objV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

        ConvertList = v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(objV30)
    End Function

    ''' <summary>
    ''' Lunch time and overtime follow the same chain on their own, so either can be converted
    ''' without converting the whole weekly timer.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' Same pattern as ConvertLunchTime, applied to the overtime parameter.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
