' Converts weekly-timer admin settings from the v2.0 data model to V62 by chaining three
' converters: the v2.3 library step (v2.0 to v2.3), the v3.0 library step (v2.3 to v3.0), and this
' project's V30toV62 step. Each public method handles one kind of object: the whole timer, the
' setting collection, lunch time or overtime. None keeps state, so calls may be made in any order.
' Intermediate steps get Nothing as their destination, and only the caller's dest reaches the last
' step.
Namespace V20toV62.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' The calls run innermost first. The v2.0 source becomes a v2.3 object, then a v3.0 object,
    ''' and that is handed with dest to the V62 converter, whose result is returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer
        Return V30toV62.Admin.CWeeklyTimer.ConvertItem(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return V30toV62.Admin.CWeeklyTimer.ConvertList(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return V30toV62.Admin.CWeeklyTimer.ConvertLunchTime(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime
        Return V30toV62.Admin.CWeeklyTimer.ConvertOverTime(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function
End Class
End Namespace
