' Converts a weekly timer admin setting from the 5.15s data model to the 6.7 model by copying
' values across. ConvertItem is the entry point. It fills a target object, rebuilds the schedule
' list through ConvertList, and updates the lunch-time and overtime parts through ConvertLunchTime
' and ConvertOverTime. Each method that takes dest ByRef creates the target when it is Nothing and
' writes the new instance back to the caller's variable. So these methods can fill an existing
' object or build one from scratch.
Namespace V515stoV67.Admin
''' <summary>
''' WEEKLY TIMER
''' </summary>
Public Class CWeeklyTimer
  ''' <summary>
  ''' WEEKLY TIMER
  ''' </summary>
  Public Sub New()
  End Sub
  ''' <summary>
  ''' convert 15sto67 item.
  ''' </summary>
  ''' <param name="source">source 15s.</param>
  ''' <param name="dest">destination 67.</param>
  ''' <returns>result.</returns>
  Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
    ' Because dest is ByRef, a target created here also replaces the caller's Nothing variable,
    ' not just the returned value.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer
    End If
    With dest
      .IsEnable = source.IsEnable
      ' An empty source list gets a fresh empty collection. Either branch replaces any list dest
      ' already held rather than merging into it.
      If source.WeeklyTimerSettingList.Count = 0 Then
        .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
      Else
        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
      End If
      ' Passing the .LunchTime property ByRef makes VB copy it in and write it back after the
      ' call. An existing lunch-time object is therefore updated in place, and a missing one is
      ' created. The assignment then stores the same returned object.
      .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
      .OverTime = ConvertOverTime(source.OverTime, .OverTime)
      ' Permission itself is not replaced: the two print flags are copied onto the Permission
      ' object dest already carries.
      With .Permission
        .FaxPrint = source.Permission.FaxPrint
        .PcPrint = source.Permission.PcPrint
      End With
    End With
    Return dest
  End Function
  ''' <summary>
  ''' convert weeklyTimerSettingList 15sto67
  ''' </summary>
  ''' <param name="sourceList">sourceList</param>
  ''' <returns>result</returns>
  Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
     As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    Dim intCount As Integer = 0
    Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
    Dim weeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
    ' Walks the source by index, so the 6.7 list keeps the same order and length; a three-entry
    ' source yields three new settings at positions 0, 1 and 2. A zero-count source runs no
    ' iterations and returns an empty collection.
    For intCount = 0 To sourceList.Count - 1
      weeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      With weeklyTimerSetting
        .IsEnable = sourceList(intCount).IsEnable
        .Week = sourceList(intCount).Week
        With .OnTime
          .Enable = sourceList(intCount).OnTime.Enable
          .GmtDirection = sourceList(intCount).OnTime.GmtDirection
          .Hour = sourceList(intCount).OnTime.Hour
          .Minute = sourceList(intCount).OnTime.Minute
        End With
        With .OffTime
          .Enable = sourceList(intCount).OffTime.Enable
          .GmtDirection = sourceList(intCount).OffTime.GmtDirection
          .Hour = sourceList(intCount).OffTime.Hour
          .Minute = sourceList(intCount).OffTime.Minute
        End With
      End With
      retList.Add(weeklyTimerSetting)
    Next intCount
    Return retList
  End Function
  ''' <summary>
  ''' convert lunchTime 15sto67.
  ''' </summary>
  ''' <param name="source">source lunchTime.</param>
  ''' <param name="dest">destnaiton lunchTime.</param>
  ''' <returns>result.</returns>
  Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
    ' A Nothing target is created here and handed back through dest; otherwise the caller's
    ' lunch-time object is overwritten field by field.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
  ''' convert overTime 15s to 67.
  ''' </summary>
  ''' <param name="source">overTime 15s.</param>
  ''' <param name="dest">destnation overTime 67.</param>
  ''' <returns>result</returns>
  Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
    ' A Nothing target is created and returned through dest; otherwise the caller's overtime
    ' object is overwritten, including its password and the flag for whether the password applies.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime
    End If
    With dest
      .IsEnable = source.IsEnable
      .Password = source.Password
      .IsPasswordEnable = source.IsPasswordEnable
    End With
    Return dest
  End Function
End Class
End Namespace
