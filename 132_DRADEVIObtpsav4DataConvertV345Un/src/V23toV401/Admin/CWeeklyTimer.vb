' Converts weekly timer settings, and their schedule lists, lunch-time and overtime parts, from
' V23 to V401. Every method chains the V23toV30 converter of the same name into the V30toV401 one,
' so each part can be converted alone or as part of the whole timer. The V30 object in each call
' is temporary, and nothing is shared between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV401.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

        Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objV34 As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The whole timer is first made into a V30 object with no destination. Only then does the
        ' caller's dest go to the V30toV401 step.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        objV34 = DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertItem(objV30, dest)

        Return (objV34)

    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objV34 As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The schedule collection has no destination argument: each step creates its own
        ' collection, and the V401 one is returned.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        objV34 = DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertList(objV30)

        Return (objV34)

    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim objV34 As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' The lunch-time part is converted on its own through the same two steps, with dest used
        ' only in the second.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        objV34 = DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)

        Return (objV34)

    End Function

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objV34 As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

        ' The overtime part follows the same order; the V30toV401 call needs the V30 type, so the
        ' first step cannot be skipped.
        objV30 = DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        objV34 = DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)

        Return (objV34)

    End Function

End Class
End Namespace
