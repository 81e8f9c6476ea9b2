' Converts weekly timer settings, their setting collection, lunch time and overtime from 2.3 to
' 4.1 in one step each, by delegating to the DataConvertV41 library's V23toV41 converter. Unlike
' the 2.3 to 4.0 weekly timer conversion, nothing here passes through a 3.0 object, so changes to
' the 3.0 model do not affect these paths.
Namespace V23toV41.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        ' source and dest go to the library unchanged, and its result is returned as is; this
        ' class adds no rules of its own.
        Dim result As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
        Return result
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The setting collection takes no destination, so the collection the library returns is
        ' the only output.
        Dim result As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertList(source)
        Return result
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time and overtime follow the same forwarding pattern as ConvertItem, each with its
        ' own destination supplied by the caller.
        Dim result As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        Return result
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) _
    As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim result As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV41.UnityToUnity.V23toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        Return result

    End Function

End Class
End Namespace
