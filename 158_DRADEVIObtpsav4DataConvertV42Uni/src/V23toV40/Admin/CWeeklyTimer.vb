' Converts weekly timer settings, lunch time and overtime parameters from the 2.3 data objects to
' the 4.0 ones by chaining two existing converters. Each method first runs the V23toV30 converter
' to get a 3.0 object, then passes that result to the matching V30toV40 converter. No state is
' kept between calls, and all four methods use the same order, so a change to the 3.0 model
' affects every path. The class holds no mapping rules of its own; field mapping lives entirely in
' the two chained converters.
Namespace V23toV40.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim src As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
        Dim result As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim v30Item As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The first stage is always given Nothing as its destination, so no existing 3.0 object is
        ' reused; the 3.0 item exists only as a temporary bridge between the two stages.
        Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(src, v30Dest)
        ' Only the second stage receives the caller's dest, so whatever that stage does with it is
        ' what the caller sees; the returned object is that stage's result, passed back unchanged.
        result = v4.DataConvertV42.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim result As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Lists take no destination: the whole 2.3 collection is turned into a 3.0 collection, and
        ' the second stage builds the returned 4.0 collection from it.
        Dim v30List As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList(v30List)
        Return result
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                            As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim src As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
        Dim result As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim v30Item As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime(v30Item, dest)
        Return result
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim src As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
        Dim result As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim v30Item As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        v30Item = v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(src, v30Dest)
        result = v4.DataConvertV42.UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime(v30Item, dest)
        Return result
    End Function

End Class
End Namespace
