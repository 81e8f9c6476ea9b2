' Copies a weekly timer admin setting from the V512s data object into the V60 one, field by field.
' ConvertItem is the entry point: it fills or creates the destination, rebuilds the schedule list
' through ConvertList, and hands the destination's own lunch-time and over-time objects to
' ConvertLunchTime and ConvertOverTime. Those helpers share one pattern: a ByRef destination is
' created when Nothing, written in place and also returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.AdminSetting.Permanent.Parameter
Namespace V512stoV60.Admin
  '2009/8/5 add

  Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
      If dest Is Nothing Then dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
      With dest
        .IsEnable = source.IsEnable
        ' An empty source gets a fresh empty V60 collection; ConvertList would also return one
        ' here, since its loop runs 0 To -1. Either branch replaces any list dest held before.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        ' Passing .LunchTime as dest fills the existing object in place, creating one only when it
        ' is Nothing, and the assignment stores that same instance back.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)
        ' Permission is written in place, so the destination must already hold a Permission
        ' object; only FaxPrint and PcPrint carry over.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With
      Return dest
    End Function
    ''' <summary>
    ''' Builds a new collection with one setting per source entry in source order, so 3 source
    ''' entries give a 3-item result. OnTime and OffTime are filled in place, so each new V60
    ''' setting must already provide them.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim intIndex As Integer = 0
      Dim obj As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
      Dim newObject As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      For intIndex = 0 To sourceList.Count - 1
        newObject = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
        With newObject
          .IsEnable = sourceList.Item(intIndex).IsEnable
          .Week = sourceList.Item(intIndex).Week

          With .OnTime
            .Enable = sourceList.Item(intIndex).OnTime.Enable
            .GmtDirection = sourceList.Item(intIndex).OnTime.GmtDirection
            .Hour = sourceList.Item(intIndex).OnTime.Hour
            .Minute = sourceList.Item(intIndex).OnTime.Minute
          End With

          With .OffTime
            .Enable = sourceList.Item(intIndex).OffTime.Enable
            .GmtDirection = sourceList.Item(intIndex).OffTime.GmtDirection
            .Hour = sourceList.Item(intIndex).OffTime.Hour
            .Minute = sourceList.Item(intIndex).OffTime.Minute
          End With

        End With
        obj.Add(newObject)

      Next
      Return obj
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With
      Return dest
    End Function
  End Class
End Namespace
