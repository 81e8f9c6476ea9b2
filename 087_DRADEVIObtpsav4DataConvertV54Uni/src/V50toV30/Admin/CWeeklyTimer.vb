' Copies a version 5.0 weekly timer setting into its version 3.0 counterpart. ConvertItem sets the
' top-level flag, hands the per-day list to ConvertList, and hands the lunch and overtime blocks
' to ConvertLunchTime and ConvertOverTime. It then copies the two print permissions. Values are
' copied field by field with no range checks, so hours and minutes arrive exactly as the source
' holds them.
Option Explicit On
Option Strict On

Imports Up50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports Down30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V50toV30.Admin


  Public Class CWeeklyTimer
#Region "Method"
    ''' <summary>
    ''' Weeklytimer設定
    ''' </summary>
    ''' <param name="source">変換元クラス</param>
    ''' <param name="dest">変換先クラス</param>
    Public Shared Function ConvertItem(ByVal source As Up50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As Down30.Device.AdminSetting.Permanent.CWeeklyTimer) As Down30.Device.AdminSetting.Permanent.CWeeklyTimer
      ' When dest is Nothing a new object is created; because the parameter is ByRef, the caller
      ' sees that new object too.
      If dest Is Nothing Then
        dest = New Down30.Device.AdminSetting.Permanent.CWeeklyTimer
      End If
      With dest
        .IsEnable = source.IsEnable
        ' Both branches replace the destination list rather than appending to it, so entries
        ' already in a reused dest are dropped; an empty source yields an empty list.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New Down30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The existing LunchTime of dest is passed in, so it is reused and filled if present or
        ' created if Nothing, and the result is then assigned back.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Only FaxPrint and PcPrint are carried over from the permission block.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As Up50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Down30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim items As Down30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim intCount As Integer = 0
      items = New Down30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim item As Down30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      ' Each source entry becomes a new version 3.0 entry in the same order, so three source days
      ' give three destination entries at indexes 0 to 2.
      For intCount = 0 To sourceList.Count - 1
        item = New Down30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With item
          .IsEnable = sourceList.Item(intCount).IsEnable
          .Week = sourceList.Item(intCount).Week
          With .OnTime
            .Enable = sourceList.Item(intCount).OnTime.Enable
            .GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
            .Hour = sourceList.Item(intCount).OnTime.Hour
            .Minute = sourceList.Item(intCount).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList.Item(intCount).OffTime.Enable
            .GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
            .Hour = sourceList.Item(intCount).OffTime.Hour
            .Minute = sourceList.Item(intCount).OffTime.Minute
          End With
        End With
        items.Add(item)
      Next
      Return items
    End Function

    ''' <summary>
    ''' Fills an existing destination or creates one when it is Nothing; OnTime and OffTime each
    ''' copy Enable, GmtDirection, Hour and Minute.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As Up50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As Down30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As Down30.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then
        dest = New Down30.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As Up50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As Down30.Device.AdminSetting.Permanent.Parameter.COverTime) As Down30.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then
        dest = New Down30.Device.AdminSetting.Permanent.Parameter.COverTime
      End If
      With dest
        .IsEnable = source.IsEnable
        ' The password is copied unchanged alongside its enable flag.
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With
      Return dest
    End Function

#End Region
  End Class


End Namespace
