' Converts weekly-timer data from V23 to V53 by chaining two converters. Each method first runs
' the V23-to-V30 conversion in DataConvertV30, then feeds its V30 result into the V30-to-V53
' conversion in DataConvertV61 and returns that result. Whole timers, setting collections, and the
' lunch-time and overtime parameters all follow this same two-step path. The V30 objects are
' temporaries local to one call, and no state is kept between calls.
Namespace V23toV53.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tmpV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' tmpDest starts as Nothing, so the V30 stage has no existing object to fill. The next
            ' step therefore uses the returned tmpV30 rather than tmpDest.
            Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(tmpV23, tmpDest)
            ' Only the caller's dest, passed ByRef, reaches the V53 stage, so any object that
            ' stage assigns to it is visible to the caller.
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(tmpV30, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Collections take no destination: the V30 stage returns a new collection, which the
            ' V53 stage then converts in turn.
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(tmpV30)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmpV23, tmpDest)
            ' This follows the same chain as ConvertItem, using the lunch-time converters of both
            ' stages.
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(tmpV30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(tmpV23, tmpDest)
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(tmpV30, dest)
        End Function
    End Class
End Namespace
