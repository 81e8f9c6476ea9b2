' Converts v53 weekly timer settings, the timer setting list, and the lunch and overtime
' parameters to v23. Each passes first through the v53-to-v30 converter and then through the
' v30-to-v23 converter. The three item methods keep the intermediate v30 object in a local. Unlike
' the list method, they create a v23 target when the caller passes none.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V53toV23.Admin
Public Class CWeeklyTimer

    '************ Function Summary ************
    '
    'Name: ConvertItem
    '
    'Description: chuyển đổi CWeeklyTimer từ v53 sang v23
    '
    'Input: CWeeklyTimer v53
    '
    'Output: CWeeklyTimer v23  
    '
    'Update History: 6.14 create new
    '
    '******************************************
    Public Shared Function ConvertItem(
        source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer,
        ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Nothing is given as the v30 target, because this object exists only as input to the next
        ' step.
        Dim v30Item As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' Because dest is ByRef, an object created here also replaces the caller's variable, so a
        ' caller that passes Nothing gets the new v23 object back through dest.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30Item, dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertList
    '
    '******************************************
    Public Shared Function ConvertList(sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The list is converted whole at each step with no target object, and the v30 list from
        ' the inner call is the outer call's only input.
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(
            UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertLunchTime
    '
    '******************************************
    Public Shared Function ConvertLunchTime(
        source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime,
        ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim v30Item As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' This follows the same target rule as ConvertItem: a Nothing dest is replaced before the
        ' v30-to-v23 step, and the caller sees the replacement.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30Item, dest)
    End Function

    '************ Function Summary ************
    '
    'Name: ConvertOverTime
    '
    '******************************************
    Public Shared Function ConvertOverTime(
        source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime,
        ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim v30Item As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Overtime uses the same rule, creating a v23 COverTime only when the caller supplied
        ' none.
        If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30Item, dest)
    End Function

End Class
End Namespace
