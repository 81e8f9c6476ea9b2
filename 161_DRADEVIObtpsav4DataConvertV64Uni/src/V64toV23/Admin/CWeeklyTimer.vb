' Converts a weekly timer, its list of timer settings, lunch time and overtime from V64 to V23.
' Each goes through an intermediate V30 object made by the V64-to-V30 converter with a Nothing
' dest, then into V23. The item, lunch-time and overtime methods create the V23 dest when the
' caller passes Nothing. The V30-to-V23 step therefore always gets an object to fill, and because
' dest is ByRef, the caller's variable holds it afterwards. ConvertList returns whatever
' collection the V30-to-V23 list converter builds.
Imports DRADEVIO.BT.PSA.v4.DataObjectV64

Namespace V64toV23.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim tmpSource As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer = source
        Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        Dim v30Tmp As New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The V30 object created just above is replaced by this return value.
        v30Tmp = v4.DataConvertV64.UnityToUnity.V64toV30.Admin.CWeeklyTimer.ConvertItem(tmpSource, tmpDest)
        ' dest is created here before the second hop, unlike in the address and IP filtering
        ' converters, which pass dest on even when it is Nothing.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30Tmp, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim v30Tmp As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The V30 collection created just above is replaced by the first hop's result.
        v30Tmp = v4.DataConvertV64.UnityToUnity.V64toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v30Tmp)

    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim tmpSource As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
        Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

        Dim v30Tmp As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

        v30Tmp = v4.DataConvertV64.UnityToUnity.V64toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmpSource, tmpDest)
        ' Same rule as the item conversion: a Nothing dest is created before the second hop.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30Tmp, dest)
    End Function
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim tmpSource As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime = source
        Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        Dim v30Tmp As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

        v30Tmp = v4.DataConvertV64.UnityToUnity.V64toV30.Admin.CWeeklyTimer.ConvertOverTime(tmpSource, tmpDest)
        ' Same rule again for overtime: a Nothing dest is created before the second hop.
        If dest Is Nothing Then
            dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30Tmp, dest)
    End Function


End Class
End Namespace
