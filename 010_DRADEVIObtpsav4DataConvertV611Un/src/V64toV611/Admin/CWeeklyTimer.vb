' Converts a weekly timer admin setting from the V64 data model to the V611 model by copying each
' field across. ConvertItem is the entry point: it fills the destination, creating it when
' Nothing, and builds the timer list through ConvertList. It hands the lunch-time and overtime
' parts to ConvertLunchTime and ConvertOverTime, which follow the same fill-or-create pattern on
' the destination's existing objects.
Namespace V64toV611.Admin
  Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
      ' dest is ByRef, so when the caller passes Nothing the new object is also written back to
      ' the caller's variable as well as returned.
      If dest Is Nothing Then
        dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer()
      End If

      With dest

        .IsEnable = source.IsEnable

        ' Either branch leaves a fresh V611 collection, and an empty source gives an empty list,
        ' so the destination never keeps entries from a list it held before.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The existing LunchTime is passed as the destination so it is filled in place, or created
        ' when Nothing; the returned object is assigned back either way.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Permission is not replaced: its two print flags are written into the object dest already
        ' holds, so that object must exist before this call.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                             As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim Index As Integer = 0
      Dim destList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
        New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim data As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

      ' One new V611 setting is made per source entry and appended in the same order, e.g. three
      ' source entries give three destination entries at indexes 0, 1 and 2; for an empty source
      ' the loop bounds are 0 to -1 and it does not run.
      For Index = 0 To sourceList.Count - 1
        data = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
        With data
          .IsEnable = sourceList(Index).IsEnable
          .Week = sourceList(Index).Week
          ' OnTime and OffTime are filled inside the newly created setting, so a freshly
          ' constructed V611 setting must already hold both time objects.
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
        destList.Add(data)
      Next

      Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then
        dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then
        dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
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
