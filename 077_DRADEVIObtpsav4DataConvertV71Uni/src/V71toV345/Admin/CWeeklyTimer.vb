' Copies a V71 weekly timer into a V345 one. ConvertItem copies the enable flag and the print
' permissions itself, and hands the per-day list, lunch time and overtime to the three helper
' functions. ConvertItem and the two time helpers take the destination ByRef, create it when it is
' Nothing, fill it in place and also return it, so callers may use either result. The weekly
' setting list is always replaced by a new collection, while lunch time and overtime are updated
' inside their existing objects when these are present.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Namespace V71toV345.Admin
  ''' <summary>
  ''' Copies the weekly power timer, lunch time, overtime and print permission settings from V71 to
  ''' V345.
  ''' </summary>
  Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
      If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer
      With dest
        .IsEnable = source.IsEnable
        ' An empty source list yields a fresh empty collection. Either branch replaces any list
        ' dest already held rather than merging into it.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        ' The current LunchTime is passed ByRef, so the helper fills it in place, or creates one
        ' when it is Nothing; assigning the return value stores that object back on dest.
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
    ''' Builds a new V345 collection with one new setting per source entry, in index order.
    ''' IsEnable, Week, and the Enable, GmtDirection, Hour and Minute of both OnTime and OffTime are
    ''' copied as they are, so no value is checked or shifted. For example, two source entries give
    ''' a two-entry collection at indexes 0 and 1.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim i As Integer = 0
      Dim Dest As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      For i = 0 To sourceList.Count - 1
        Dim data As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With data
          .IsEnable = sourceList(i).IsEnable
          .Week = sourceList(i).Week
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
        Dest.Add(data)
      Next
      Return Dest
    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the enable flag, password and password-enable flag unchanged into dest, creating dest
    ''' when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest
    End Function
  End Class
End Namespace
