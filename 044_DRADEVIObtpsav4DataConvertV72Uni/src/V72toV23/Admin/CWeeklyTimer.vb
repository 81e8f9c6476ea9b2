' Converts V72 weekly timer data (the timer itself, its setting list, lunch time and overtime) to
' V23 by first converting to V30 and then from V30 to V23. ConvertItem, ConvertLunchTime and
' ConvertOverTime differ from the other chained converters in one way: they create the V23 dest
' here when it is Nothing, so the V30toV23 step always receives an object, and the caller's ByRef
' variable is set to it.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V72toV23.Admin
Public Class CWeeklyTimer

  Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
    Dim tmpSource As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
    ' Passing Nothing makes the V30 step build a new intermediate object.
    tmpSource = V72toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
    ' Because dest is ByRef, a caller's Nothing variable now refers to this new object as well.
    If dest Is Nothing Then
      dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
    End If
    Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpSource, dest)
  End Function

  Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    ' The list goes through both steps in one expression, so no intermediate V30 list is kept.
    Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V72toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
  End Function


  Public Shared Function ConvertLunchTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
    Dim tmpSource As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

    ' Same pattern as ConvertItem: a new V30 lunch time first, then a V23 dest created when
    ' missing.
    tmpSource = V72toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
    If dest Is Nothing Then
      dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
    End If
    Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpSource, dest)
  End Function

  Public Shared Function ConvertOverTime(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
    Dim tmpSource As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

    ' Same pattern again for overtime: a new V30 object, then a V23 dest created when missing.
    tmpSource = V72toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
    If dest Is Nothing Then
      dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
    End If

    Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpSource, dest)
  End Function

End Class
End Namespace
