' Copies a V50 weekly-timer admin setting into its V52 counterpart, field by field with no value
' changes. ConvertItem is the entry point: it fills or creates the top-level V52 object, rebuilds
' the per-day schedule list through ConvertList, and hands the lunch-break and overtime parts to
' ConvertLunchTime and ConvertOverTime. It passes the existing V52 sub-objects to those two
' helpers, so they are updated in place when present. Each helper creates its destination only
' when given Nothing, then returns it.
Namespace V50tov52.Admin
Public Class CWeeklyTimer

  Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

    ' dest is ByRef, so when the caller passes a Nothing variable, the object created here is
    ' written back to that variable as well as returned.
    If dest Is Nothing Then
      dest = New DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer
    End If


    With dest

      '有効/無効
      .IsEnable = source.IsEnable

      '週間タイマー
      If source.WeeklyTimerSettingList.Count = 0 Then
        .WeeklyTimerSettingList = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Else
        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
      End If

      '昼休み
      .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

      '残業
      .OverTime = ConvertOverTime(source.OverTime, .OverTime)

      ' Permission is not created here, so dest.Permission must already exist; only the two print
      ' permissions are carried over.
      With .Permission


        .FaxPrint = source.Permission.FaxPrint
        .PcPrint = source.Permission.PcPrint

      End With

    End With

    Return dest

  End Function

  ''' <summary>
  ''' 週間タイマー一覧
  ''' </summary>
  ''' <param name="sourceList"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

    Dim iIndex As Integer = 0
    Dim oTarget As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    oTarget = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

    ' Entries are copied in source order, one new V52 item each: three source entries give three
    ' items at indexes 0 to 2, and an empty source leaves the loop body unrun.
    For iIndex = 0 To sourceList.Count - 1
      Dim SourceItem = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

      With SourceItem
        '有効/無効
        .IsEnable = sourceList(iIndex).IsEnable
        '曜日
        .Week = sourceList(iIndex).Week

        ' The new item's OnTime and OffTime are filled in place, so its constructor must already
        ' have created them.
        With .OnTime
          .Enable = sourceList(iIndex).OnTime.Enable
          .GmtDirection = sourceList(iIndex).OnTime.GmtDirection
          .Hour = sourceList(iIndex).OnTime.Hour
          .Minute = sourceList(iIndex).OnTime.Minute
        End With
        With .OffTime
          .Enable = sourceList(iIndex).OffTime.Enable
          .GmtDirection = sourceList(iIndex).OffTime.GmtDirection
          .Hour = sourceList(iIndex).OffTime.Hour
          .Minute = sourceList(iIndex).OffTime.Minute
        End With
      End With

      oTarget.Add(SourceItem)
    Next

    Return oTarget

  End Function

  ''' <summary>
  ''' 昼休み
  ''' </summary>
  ''' <param name="source"></param>
  ''' <param name="dest"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                          ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime

    If dest Is Nothing Then
      dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime
    End If

    With dest
      '有効/無効
      .IsEnable = source.IsEnable

      ' dest.OnTime and dest.OffTime must already exist; they are written into rather than
      ' replaced.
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
  ''' 残業
  ''' </summary>
  ''' <param name="source"></param>
  ''' <param name="dest"></param>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                         ByRef dest As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime

    If dest Is Nothing Then
      dest = New DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime
    End If

    With dest

      ' The password is copied as is, together with the flag that says whether it applies.
      .IsEnable = source.IsEnable
      .Password = source.Password
      .IsPasswordEnable = source.IsPasswordEnable

    End With

    Return dest

  End Function

End Class
End Namespace
