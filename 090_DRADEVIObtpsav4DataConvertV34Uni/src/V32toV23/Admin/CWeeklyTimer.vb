' Converts weekly timer settings, their setting collections, and lunch-time and overtime
' parameters from V32 to V23 by way of V30. The single-object methods first convert to a V30
' object, then make sure a V23 destination exists, then let the V30-to-V23 step fill it. The list
' method simply chains the two list converters.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Namespace V32toV23.Admin
    Public Class CWeeklyTimer

        'CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V32-to-V30 result is held in retObj so that dest can be prepared before the
            ' second step runs.
            Dim retObj As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, a new object created here when dest is Nothing is also left
            ' in the caller's variable. This way the V30-to-V23 step always receives a non-null
            ' destination.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertItem(retObj, dest)
        End Function

        ' CWeeklyTimerSettingCollection
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Unlike the item methods, no destination is pre-created here; the V30-to-V23 list
            ' converter determines the collection returned.
            Return V30toV23.Admin.CWeeklyTimer.ConvertList(V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        ' CLunchTime
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim retObj As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' The same rule as ConvertItem applies: a Nothing dest is replaced before the second
            ' step.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(retObj, dest)
        End Function

        ' COverTime
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim retObj As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(retObj, dest)
        End Function

    End Class
End Namespace
