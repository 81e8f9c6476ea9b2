' Converts V53 weekly timer settings, their setting lists, and the lunch-time and overtime
' parameters to V23 objects. Each method converts to V30 first, then hands the V30 object to the
' matching V30-to-V23 converter. ConvertItem, ConvertLunchTime and ConvertOverTime also make sure
' a V23 destination exists before the second step runs.
Namespace V53toV23.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, objV30)
        ' dest is ByRef, so when the caller passes Nothing, the new object created here is also
        ' left in the caller's variable, besides being the one the V30-to-V23 step receives.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
    End Function
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' As in CIPFiltering.ConvertList, the inferred objV30 is cast with CType to the V30
        ' collection type, and an object of another type throws InvalidCastException.
        Dim objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(CType(objV30, v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection))
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, objV30)
        ' As in ConvertItem, the final step never receives a Nothing destination.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
    End Function
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        objV30 = v4.DataConvertV70.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, objV30)
        ' dest is created only after the V53-to-V30 step, so if that step throws, a caller that
        ' passed Nothing still holds Nothing.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
    End Function
End Class
End Namespace
