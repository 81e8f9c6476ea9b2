' Converts a weekly on/off timer admin setting from the V515s data objects into the V613 ones,
' field by field. ConvertItem is the entry point: it fills the destination timer, then hands the
' schedule list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime. The item-level methods take the destination ByRef, create it when it is
' Nothing, write into it in place and also return it, so callers may use either the argument or
' the result. Source objects are only read.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.ECommon
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent

Namespace V515stoV613.Admin
  Public Class CWeeklyTimer

    ''' <summary>
    ''' Source must be non-null, and so must its WeeklyTimerSettingList, LunchTime, OverTime and
    ''' Permission members, because each is read without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest
        .IsEnable = source.IsEnable

        ' An empty source list yields a new empty V613 collection. A non-empty one is replaced by
        ' the list ConvertList builds. Either way, entries dest held before never survive.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The current dest value is passed as the destination, so an existing LunchTime object is
        ' updated in place and a missing one is created. The property is then set from the return
        ' value.
        .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
        ' Only the two print permission flags are copied. They go into the Permission object dest
        ' already holds; nothing here creates it.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new setting per source entry, in the same order. Each
    ''' setting gets the day, the enabled flag, and the enable, GMT direction, hour and minute of
    ''' both times, all copied unchanged with no range check.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim Index As Integer = 0
      Dim destList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      For Index = 0 To sourceList.Count - 1
        Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        tmp.IsEnable = sourceList.Item(Index).IsEnable
        tmp.Week = sourceList.Item(Index).Week

        With tmp
          ' Writes into the OnTime and OffTime objects the new setting already carries.
          With tmp.OnTime
            .Enable = sourceList.Item(Index).OnTime.Enable
            .GmtDirection = sourceList.Item(Index).OnTime.GmtDirection
            .Hour = sourceList.Item(Index).OnTime.Hour
            .Minute = sourceList.Item(Index).OnTime.Minute
          End With

          With tmp.OffTime
            .Enable = sourceList.Item(Index).OffTime.Enable
            .GmtDirection = sourceList.Item(Index).OffTime.GmtDirection
            .Hour = sourceList.Item(Index).OffTime.Hour
            .Minute = sourceList.Item(Index).OffTime.Minute
          End With
        End With
        destList.Add(tmp)
      Next

      Return destList
    End Function

    ''' <summary>
    ''' Uses the same create-or-fill ByRef contract as ConvertItem and copies the enable flag and
    ''' both time points unchanged.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the overtime flag, the password and the password-enable flag unchanged, under the
    ''' same create-or-fill contract.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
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
