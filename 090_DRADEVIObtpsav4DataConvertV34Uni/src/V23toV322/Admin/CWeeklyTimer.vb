' Converts V23 weekly timer data to V322, using V40 as an intermediate format: the timer itself,
' its setting list, and its lunch time and overtime parameters. Item methods call the V23toV40
' converter with Nothing as destination. They hand the V40 result, with the caller's ByRef dest,
' to the same-named V40toV322 method and return whatever that method returns.
Namespace V23toV322.Admin
  Public Class CWeeklyTimer
    ''' <summary>
    ''' unit To unit.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
      Return V40toV322.Admin.CWeeklyTimer.ConvertItem(V23toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' unit To unit.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      ' Lists take no destination, so the returned V322 collection is whatever the V40toV322 step
      ' builds from the full V40 copy of source.
      Return V40toV322.Admin.CWeeklyTimer.ConvertList(V23toV40.Admin.CWeeklyTimer.ConvertList(source))
    End Function
    ''' <summary>
    ''' unit To unit.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
      Return V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' unity To unity
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
      ' The order is fixed: V23 to V40 first, then V40 to V322. Each step only accepts its own
      ' source version, so the calls cannot be swapped.
      Return V40toV322.Admin.CWeeklyTimer.ConvertOverTime(V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
    End Function
  End Class
End Namespace
