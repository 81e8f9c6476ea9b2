' Converts a V511s weekly-timer admin setting into its V67 counterpart. ConvertItem is the entry
' point: it fills a V67 object the caller supplies, or creates one. It passes the schedule list to
' ConvertList and the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime, which
' use the same fill-or-create pattern. Nested objects such as Permission, OnTime and OffTime are
' written through With blocks and are never created here, so they must already exist on the
' destination objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common

Namespace V511stoV67.Admin
  Public Class CWeeklyTimer

    ''' <summary>
    ''' Returns dest, creating it when the caller passes Nothing; because dest is ByRef, the
    ''' caller's variable also ends up holding the new object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer

      If (dest Is Nothing) Then
        dest = New DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer()
      End If

      With dest
        .IsEnable = source.IsEnable

        ' An empty source list gets a fresh empty V67 collection; ConvertList would give the same
        ' result, since its loop runs zero times.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
        End If

        ' lunchTime
        .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
        ' overTime
        .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
        ' Permission is not allocated here, so the destination must already carry one; only the
        ' fax-print and PC-print flags are carried over.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Builds a new V67 collection with one newly created setting per source entry, in the same
    ''' order: a source list of three entries yields three new objects at indices 0, 1 and 2.
    ''' </summary>
    Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim iCnt As Integer = 0
      Dim lstResult As New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim objWeeklyTimerSetting As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      For iCnt = 0 To sourceList.Count - 1
        objWeeklyTimerSetting = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With objWeeklyTimerSetting
          .IsEnable = sourceList(iCnt).IsEnable
          .Week = sourceList(iCnt).Week
          ' OnTime and OffTime are filled field by field on the objects the new setting already
          ' holds, rather than being assigned from the source.
          With .OnTime
            .Enable = sourceList(iCnt).OnTime.Enable
            .GmtDirection = sourceList(iCnt).OnTime.GmtDirection
            .Hour = sourceList(iCnt).OnTime.Hour
            .Minute = sourceList(iCnt).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList(iCnt).OffTime.Enable
            .GmtDirection = sourceList(iCnt).OffTime.GmtDirection
            .Hour = sourceList(iCnt).OffTime.Hour
            .Minute = sourceList(iCnt).OffTime.Minute
          End With
        End With
        lstResult.Add(objWeeklyTimerSetting)
      Next iCnt

      Return lstResult

    End Function

    ''' <summary>
    ''' ConvertItem passes the destination's current LunchTime here, so an existing object is
    ''' updated in place and only a Nothing one is replaced by a new object.
    ''' </summary>
    Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime

      If (dest Is Nothing) Then
        dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' Same fill-or-create pattern as ConvertLunchTime; the password is copied unchanged alongside
    ''' its enable flag.
    ''' </summary>
    Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime

      If (dest Is Nothing) Then
        dest = New DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime()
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
