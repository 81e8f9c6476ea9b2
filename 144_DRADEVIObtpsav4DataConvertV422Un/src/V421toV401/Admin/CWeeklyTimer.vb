' Copies a V421 weekly timer admin setting into the V401 shape, field by field. ConvertItem fills
' the target's enable flag, per-day schedule list, lunch time, overtime and print permissions. It
' hands the list, lunch time and overtime to the three helpers in this class. The item converters
' take a ByRef destination: an existing V401 object is filled in place, and Nothing makes them
' create a new one.
Imports DRADEVIO.bt.psa.v4

Namespace V421toV401.Admin
Public Class CWeeklyTimer

  ''' <summary>
  ''' Convert from DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer to DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
  ''' </summary>
  ''' <param name="source"></param>
  ''' <param name="dest"></param>
  ''' <returns>Convert from V421 to V401</returns>
  ''' <remarks>[REDMINE #555]</remarks>
  Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
    ' Because dest is ByRef, the object created here also reaches the caller through its own
    ' variable, not only through the return value.
    If dest Is Nothing Then
      dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
    End If
    With dest
      .IsEnable = source.IsEnable
      ' An empty source list yields a new empty V401 collection, and any other count goes through
      ' ConvertList, which also builds a new collection, so the target's previous list is replaced
      ' in both cases.
      If (source.WeeklyTimerSettingList.Count = 0) Then
        .WeeklyTimerSettingList = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Else

        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
      End If

      ' The target's current LunchTime is passed as the destination, so an existing V401 lunch
      ' time object is reused and filled, and a new one is made only when that property is
      ' Nothing; OverTime below works the same way.
      .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
      .OverTime = ConvertOverTime(source.OverTime, .OverTime)
      ' Permission is never created here: the two flags are written into the target's existing
      ' Permission object, so that object must already be set.
      With .Permission
        .FaxPrint = source.Permission.FaxPrint
        .PcPrint = source.Permission.PcPrint
      End With
    End With
    Return dest
  End Function

  ''' <summary>
  ''' convert from V421 CWeeklyTimerSettingCollection to V401 CWeeklyTimerSettingCollection
  ''' </summary>
  ''' <param name="sourceList"></param>
  ''' <returns>CWeeklyTimerSettingCollection</returns>
  ''' <remarks>[REDMINE #555]</remarks>
  Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    ' Each source setting becomes one new V401 setting, added in the same order, so source index 2
    ' ends up as result index 2.
    Dim Index As Integer = 0
    Dim targetList As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    Dim tempObject As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
    For Index = 0 To sourceList.Count - 1
      tempObject = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      With tempObject
        .IsEnable = sourceList(Index).IsEnable
        .Week = sourceList(Index).Week
        ' OnTime and OffTime are filled in place rather than assigned, so the new V401 setting
        ' must construct them itself; all four time fields, including the GMT direction, are
        ' copied unchanged.
        With .OnTime
          .Enable = sourceList(Index).OnTime.Enable
          .GmtDirection = sourceList(Index).OnTime.GmtDirection
          .Hour = sourceList(Index).OnTime.Hour
          .Minute = sourceList(Index).OnTime.Minute
        End With

        With .OffTime
          .Enable = sourceList(Index).OffTime.Enable
          .GmtDirection = sourceList(Index).OffTime.GmtDirection
          .Hour = sourceList(Index).OffTime.Hour
          .Minute = sourceList(Index).OffTime.Minute
        End With

      End With
      targetList.Add(tempObject)
    Next
    Return targetList
  End Function

  ''' <summary>
  ''' Convert from V421 CLunchTime to V401 CLunchTime
  ''' </summary>
  ''' <param name="source"></param>
  ''' <param name="dest"></param>
  ''' <returns>Convert from V421 CLunchTime to V401 CLunchTime</returns>
  ''' <remarks>[REDMINE #555]</remarks>
  Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
    If dest Is Nothing Then
      dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
    End If
    With dest
      .IsEnable = source.IsEnable
      With .OnTime
        .Enable = source.OnTime.Enable
        .GmtDirection = source.OnTime.GmtDirection
        .Hour = source.OnTime.Hour
        .Minute = source.OnTime.Minute
      End With
      With .OffTime
        .Enable = source.OffTime.Enable
        .GmtDirection = source.OffTime.GmtDirection
        .Hour = source.OffTime.Hour
        .Minute = source.OffTime.Minute
      End With
    End With
    Return dest
  End Function

  ''' <summary>
  ''' Convert from V421 COverTime to V401 COverTime
  ''' </summary>
  ''' <param name="source"></param>
  ''' <param name="dest"></param>
  ''' <returns>Convert from V421 COverTime to V401 COverTime</returns>
  ''' <remarks>[REDMINE #555]</remarks>
  Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
    If dest Is Nothing Then
      dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
    End If
    With dest
      .IsEnable = source.IsEnable
      ' The password and its enable flag are copied as they are, with no transformation between
      ' the two versions.
      .Password = source.Password
      .IsPasswordEnable = source.IsPasswordEnable
    End With
    Return dest
  End Function
End Class
End Namespace
