' Converts the weekly timer admin setting from the V72 data object to its V61 counterpart by
' copying it field by field. ConvertItem is the entry point. It delegates the timer list to
' ConvertList, the lunch time to ConvertLunchTime and the overtime to ConvertOverTime, then copies
' the permission flags itself. Each helper either fills the V61 object it is given or creates one
' when given Nothing, and returns it. Nested V61 objects are new instances, so the result shares
' none of them with the V72 source.
Namespace V72toV61.Admin
  Public Class CWeeklyTimer


    ''' <summary>
    ''' When dest is Nothing a new V61 object is created and also written back through ByRef. When
    ''' dest already exists, it is updated in place, and members not assigned here keep their
    ''' previous values.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
      If dest Is Nothing Then
        dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
      End If
      With dest
        .IsEnable = source.IsEnable

        ' WeeklyTimerSettingListを取得してから設定
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The current .LunchTime is passed ByRef, so the nested object is reused when it exists
        ' and created only when it is Nothing. The returned object is then assigned back to dest.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' 追加(Gaia)
        With .Permission
          ' There is no Nothing check here, so dest.Permission and source.Permission must both
          ' already exist. Only FaxPrint and PcPrint are copied.
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Builds a new V61 collection in source order: the setting at index i becomes item i. The
    ''' fields of each OnTime and OffTime are copied one by one into the new item's own sub-objects,
    ''' so no time object is shared with the source.
    ''' </summary>
    Public Shared Function ConvertList(sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim i As Integer = 0
      Dim destList As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      For i = 0 To sourceList.Count - 1
        ' A new item is created on each pass, and its OnTime and OffTime are filled through With.
        ' They are assumed to exist after construction.
        Dim item As New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        item.IsEnable = sourceList(i).IsEnable
        item.Week = sourceList(i).Week
        With item
          With .OnTime
            .Enable = sourceList(i).OnTime.Enable
            .GmtDirection = sourceList(i).OnTime.GmtDirection
            .Hour = sourceList(i).OnTime.Hour
            .Minute = sourceList(i).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList(i).OffTime.Enable
            .GmtDirection = sourceList(i).OffTime.GmtDirection
            .Hour = sourceList(i).OffTime.Hour
            .Minute = sourceList(i).OffTime.Minute
          End With
        End With
        destList.Add(item)
      Next
      Return destList
    End Function

    ''' <summary>
    ''' Copies the enable flag and both time points. GmtDirection, Hour and Minute go over
    ''' unchanged, with no range check or time-zone adjustment.
    ''' </summary>
    Public Shared Function ConvertLunchTime(source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then
        dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then
        dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
      End If
      ' Password and IsPasswordEnable are copied as they stand, with no transformation.
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With
      Return dest
    End Function
  End Class
End Namespace
