' Converts weekly timer settings, timer setting lists, lunch time and overtime from the V34 model
' to V23 by chaining the V34-to-V30 and V30-to-V23 converters. No state is shared between calls.
' The single-object methods create the V23 destination themselves when the caller passes Nothing,
' before the final stage runs. The list method instead returns whatever new collection the chain
' produces.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Namespace V34toV23.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                       As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        ' パラメータの初期化
        Dim tempValue As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer = source
        ' パラメータの初期化
        Dim convValue As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' The intermediate V30 object is taken from the return value, with convValue left only as
        ' the starting Nothing.
        Dim tmp As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
            V34toV30.Admin.CWeeklyTimer.ConvertItem(tempValue, convValue)
        ' A missing dest is replaced before the V30-to-V23 call, so that stage always gets a real
        ' object. Because dest is ByRef, the caller's variable then points to the new V23 timer.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If
        Return V30toV23.Admin.CWeeklyTimer.ConvertItem(tmp, dest)
    End Function
    ''' <summary>
    ''' Converts the timer setting collection in two steps. It has no destination argument, so the
    ''' result is always the collection returned by the V30-to-V23 stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim convData As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Dim OutV20Data As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V30toV23.Admin.CWeeklyTimer.ConvertList(convData)
        Return OutV20Data
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                       As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' パラメータの初期化
        Dim tempValue As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
        ' パラメータの初期化
        Dim convValue As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        ' Lunch time follows the same two-step chain, with the V30 value held only in tmp.
        Dim tmp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
            V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(tempValue, convValue)
        ' As with the timer itself, a Nothing dest is swapped for a new V23 lunch time object that
        ' the caller receives through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        End If
        Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmp, dest)
    End Function
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                       ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                       As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        ' パラメータの初期化
        Dim tempValue As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime = source
        ' パラメータの初期化
        Dim convValue As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        ' Overtime is converted to V30 first, and only the returned tmp is carried forward.
        Dim tmp As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
            V34toV30.Admin.CWeeklyTimer.ConvertOverTime(tempValue, convValue)
        ' A new V23 overtime object replaces a Nothing dest, so the final stage never receives
        ' Nothing as its destination.
        If dest Is Nothing Then
            dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
        End If
        Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmp, dest)
    End Function
End Class
End Namespace
