' Converts V53 weekly timer settings into the V42 types by copying each field across, nested
' object by nested object. ConvertItem is the entry point. It fills a given or new destination,
' rebuilds the settings list through ConvertList, and hands lunch time and overtime to
' ConvertLunchTime and ConvertOverTime, which use the same fill-or-create pattern. Hours, minutes
' and GMT direction pass through unchanged, with no range check or translation.
Namespace V53toV42.Admin
Public Class CWeeklyTimer


  ''' <summary>
  ''' When dest is Nothing a new timer is created, and because dest is ByRef the caller's variable
  ''' receives it too; the same object is returned. The source and its nested parts are read without
  ''' null checks, so they must be present.
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

    If dest Is Nothing Then
      dest = New DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
    End If

    With dest
      .IsEnable = source.IsEnable
      ' Either branch produces a fresh collection, so entries already in dest are dropped rather
      ' than merged.
      If source.WeeklyTimerSettingList.Count = 0 Then
        .WeeklyTimerSettingList = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Else
        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
      End If
      ' The current LunchTime and OverTime of dest are passed in, so they are refilled when
      ' present and created only when missing.
      .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
      .OverTime = ConvertOverTime(source.OverTime, .OverTime)
      With .Permission
        .FaxPrint = source.Permission.FaxPrint
        .PcPrint = source.Permission.PcPrint
      End With
    End With

    Return dest
  End Function

  ''' <summary>
  ''' Returns a new collection holding one V42 setting per source entry, in the same order; for
  ''' example, three source entries give three results at indexes 0 to 2. OnTime and OffTime on each
  ''' new setting are written into, so its constructor must provide them.
  ''' </summary>
  Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    Dim indexSource As Integer = 0
    Dim destList As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    For indexSource = 0 To sourceList.Count - 1
      Dim dest As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      With dest
        .IsEnable = sourceList.Item(indexSource).IsEnable
        .Week = sourceList.Item(indexSource).Week
        With .OnTime
          .Enable = sourceList.Item(indexSource).OnTime.Enable
          .GmtDirection = sourceList.Item(indexSource).OnTime.GmtDirection
          .Hour = sourceList.Item(indexSource).OnTime.Hour
          .Minute = sourceList.Item(indexSource).OnTime.Minute
        End With
        With .OffTime
          .Enable = sourceList.Item(indexSource).OffTime.Enable
          .GmtDirection = sourceList.Item(indexSource).OffTime.GmtDirection
          .Hour = sourceList.Item(indexSource).OffTime.Hour
          .Minute = sourceList.Item(indexSource).OffTime.Minute
        End With
      End With
      destList.Add(dest)
    Next
    Return destList
  End Function
  Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
    If dest Is Nothing Then
      dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
  Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
    If dest Is Nothing Then
      dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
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
