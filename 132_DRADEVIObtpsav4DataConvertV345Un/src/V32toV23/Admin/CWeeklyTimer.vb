' Converts weekly timer settings from V32 to V23 by way of V30, including the timer setting list
' and the lunch-time and overtime parameters. Each method runs the V32-to-V30 converter, then the
' V30-to-V23 converter, and returns the latter's result. The item methods also make sure the final
' hop always receives a non-Nothing destination.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Namespace V32toV23.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        '(V32->V30)->V30->(V30->V23)->V23
        Dim returnValue As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim tmp As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The first hop is given Nothing, so the intermediate V30 object is whatever that
        ' converter returns.
        tmp = V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' A missing dest is created here before the second hop; since dest is ByRef, the caller's
        ' variable then refers to this new object as well.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        returnValue = V30toV23.Admin.CWeeklyTimer.ConvertItem(tmp, dest)

        Return returnValue
    End Function

    Public Shared Overloads Function ConvertList(ByVal sourceList As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        '(V32->V30)->V30->(V30->V23)->V23
        Return V30toV23.Admin.CWeeklyTimer.ConvertList(V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
    End Function

    Public Shared Overloads Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        '(V32->V30)->V30->(V30->V23)->V23
        Dim returnValue As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim tmp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

        tmp = V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

        ' Same rule as ConvertItem: the caller's dest is allocated when it is Nothing, so the
        ' V30-to-V23 step always receives an existing CLunchTime.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        returnValue = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmp, dest)

        Return returnValue
    End Function

    Public Shared Overloads Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        '(V32->V30)->V30->(V30->V23)->V23
        Dim returnValue As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim tmp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

        tmp = V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

        ' Overtime follows the same order: convert to V30 first, then create dest if needed, then
        ' convert to V23.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        returnValue = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmp, dest)

        Return returnValue
    End Function
End Class
End Namespace
