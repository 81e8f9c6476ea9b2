' Converts the weekly timer admin setting from the V511s data objects to the V55 ones. ConvertItem
' is the entry point. It fills the destination it is given, or creates one, and builds a fresh
' schedule list through ConvertList. It hands the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime, which reuse the destination object passed in or create one
' when it is Nothing. Every value is copied field by field, with nothing computed or validated
' along the way.
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V511stoV55.Admin
Public Class CWeeklyTimer
  Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

    ' Because dest is ByRef, a new object created here is also written back to the caller's
    ' variable. The same instance is returned, so callers may use either one.
    If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer

    With dest
      .IsEnable = source.IsEnable

      ' Both branches give dest a new collection and discard any list it held. An empty source
      ' gives an empty list, which ConvertList would also return because its loop runs from 0 To
      ' -1.
      If source.WeeklyTimerSettingList.Count = 0 Then .WeeklyTimerSettingList = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
        Else .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)

      ' The destination's current LunchTime is passed in so an existing object is filled in place;
      ' ConvertLunchTime only creates a new one when it is Nothing.
      .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

      .OverTime = ConvertOverTime(source.OverTime, .OverTime)

      ' Only the fax print and PC print permission flags are carried over, into the Permission
      ' object dest already holds.
      With .Permission
        .FaxPrint = source.Permission.FaxPrint
        .PcPrint = source.Permission.PcPrint
      End With

    End With

    Return dest
  End Function

  Public Shared Function ConvertList(ByVal sourceList As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    Dim iCnt As Integer = 0
    Dim convertedDataList As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

    ' Entries are appended in source order, so a three-entry source gives a three-entry result
    ' with matching indexes 0 to 2.
    For iCnt = 0 To sourceList.Count - 1
      Dim dataList As New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

      With dataList
        .IsEnable = sourceList(iCnt).IsEnable
        .Week = sourceList(iCnt).Week

        ' The on and off times are copied member by member, including the enable flag and GMT
        ' direction, so the hour and minute values pass through unchanged.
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

      convertedDataList.Add(dataList)
    Next

    Return convertedDataList
  End Function

  Public Shared Function ConvertLunchTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

    If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime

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

  Public Shared Function ConvertOverTime(ByVal source As DataObjectV511s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

    ' Only the enable flag, the password and its enable flag are copied, and the password value is
    ' passed through as is.
    If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime

    With dest
      .IsEnable = source.IsEnable
      .Password = source.Password
      .IsPasswordEnable = source.IsPasswordEnable
    End With

    Return dest
  End Function

End Class
End Namespace
