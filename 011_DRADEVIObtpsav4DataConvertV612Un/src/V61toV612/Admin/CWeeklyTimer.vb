' Copies a weekly timer setting from the V61 data objects into the V612 ones. ConvertItem fills
' the caller's destination, or a new one when it is Nothing, then hands the setting list to
' ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime. Each of
' those two likewise reuses or creates its own destination. Because destinations are passed ByRef,
' the caller's variable and the returned value point at the same filled object.
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V61toV612.Admin

  Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As V61.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As V612.Device.AdminSetting.Permanent.CWeeklyTimer) As V612.Device.AdminSetting.Permanent.CWeeklyTimer
      ' dest is ByRef, so a newly created object also replaces Nothing in the caller's variable.
      If IsNothing(dest) Then
        dest = New V612.Device.AdminSetting.Permanent.CWeeklyTimer
      End If
      With dest
        .IsEnable = source.IsEnable
        ' Both branches assign a new collection, so any entries already in the destination list
        ' are dropped rather than merged with the source's.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        ' Passing the existing LunchTime lets ConvertLunchTime fill it in place; when it is
        ' Nothing the new object comes back through the return value.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)
        ' Permission is written in place and never created here, so dest must already hold a
        ' Permission object.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one V612 setting per source entry, kept in source order.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                       As V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim index As Integer = 0
      Dim _list As New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim timer As V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      ' An empty source gives 0 To -1, so the loop runs no times and an empty collection is
      ' returned.
      For index = 0 To sourceList.Count - 1
        timer = New V612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With timer
          .IsEnable = sourceList(index).IsEnable
          .Week = sourceList(index).Week
          ' OnTime and OffTime are filled in place, so a newly constructed setting must already
          ' supply both objects.
          With .OnTime
            .Enable = sourceList(index).OnTime.Enable
            .GmtDirection = sourceList(index).OnTime.GmtDirection
            .Hour = sourceList(index).OnTime.Hour
            .Minute = sourceList(index).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList(index).OffTime.Enable
            .GmtDirection = sourceList(index).OffTime.GmtDirection
            .Hour = sourceList(index).OffTime.Hour
            .Minute = sourceList(index).OffTime.Minute
          End With
        End With
        _list.Add(timer)
      Next
      Return _list
    End Function

    ''' <summary>
    ''' Copies the enable flag and both time points field by field; as in ConvertItem, a Nothing
    ''' dest is replaced with a new object.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As V61.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As V612.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                             As V612.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If IsNothing(dest) Then
        dest = New V612.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Password and its enable flag are copied unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As V61.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                             ByRef dest As V612.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                             As V612.Device.AdminSetting.Permanent.Parameter.COverTime
      If IsNothing(dest) Then
        dest = New V612.Device.AdminSetting.Permanent.Parameter.COverTime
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
