' Converts a V4.2 weekly-timer admin setting into its V6.6 counterpart. ConvertItem is the entry
' point: it fills a caller-supplied or newly created V6.6 object, rebuilds the per-weekday timer
' list through ConvertList, and hands the lunch-time and over-time sub-objects to ConvertLunchTime
' and ConvertOverTime. Each helper follows the same pattern of "create the destination if it is
' Nothing, copy field by field, return it". Values are copied unchanged, so ranges for hours,
' minutes and GMT direction are whatever the V4.2 source held.
Imports DRADEVIO.bt.psa.v4


Namespace V42toV66.Admin
  Public Class CWeeklyTimer


#Region "method"

#Region "Convert"

    ''' CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

      ' Because dest is ByRef, a Nothing argument is replaced by the new object in the caller's
      ' variable too, and the same instance is also returned.
      If dest Is Nothing Then
        dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer()
      End If

      ' CWeeklyTimer
      With dest

        .IsEnable = source.IsEnable

        ' Either branch puts a brand-new collection into dest, so timer entries already present in
        ' an existing dest are discarded rather than merged; an empty source gives an empty list.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The current V6.6 LunchTime is passed in as the target, so an existing instance is filled
        ' in place and a missing one is created; either way the property ends up holding the
        ' returned instance. OverTime below works the same way.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Only the two print permissions are carried over; the Permission object itself is
        ' expected to already exist on dest.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With

      End With

      Return dest

    End Function

    ''' CWeeklyTimerSetting
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim _Count As Integer = 0
      Dim objWeeklyTimerSettingCollection As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim objWeeklyTimerSetting As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

      objWeeklyTimerSettingCollection = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

      ' Entries are converted in index order, one new V6.6 setting per source item, so a source
      ' with 7 entries yields a collection of 7 in the same order.
      For _Count = 0 To sourceList.Count - 1

        objWeeklyTimerSetting = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

        ' CWeeklyTimerSetting
        With objWeeklyTimerSetting

          .IsEnable = sourceList(_Count).IsEnable
          .Week = sourceList(_Count).Week

          ' CCommonTimeAccessValue
          With .OnTime
            .Enable = sourceList(_Count).OnTime.Enable
            .GmtDirection = sourceList(_Count).OnTime.GmtDirection
            .Hour = sourceList(_Count).OnTime.Hour
            .Minute = sourceList(_Count).OnTime.Minute
          End With

          ' CCommonTimeAccessValue
          With .OffTime
            .Enable = sourceList(_Count).OffTime.Enable
            .GmtDirection = sourceList(_Count).OffTime.GmtDirection
            .Hour = sourceList(_Count).OffTime.Hour
            .Minute = sourceList(_Count).OffTime.Minute
          End With

        End With

        objWeeklyTimerSettingCollection.Add(objWeeklyTimerSetting)
      Next

      Return objWeeklyTimerSettingCollection

    End Function

    ''' CLunchTime
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

      ' Same create-if-Nothing rule as ConvertItem; the on and off times each copy their four
      ' fields independently.
      If dest Is Nothing Then
        dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime()
      End If

      ' CLunchTime
      With dest

        .IsEnable = source.IsEnable

        ' CCommonTimeAccessValue
        With .OnTime
          .Enable = source.OnTime.Enable
          .GmtDirection = source.OnTime.GmtDirection
          .Hour = source.OnTime.Hour
          .Minute = source.OnTime.Minute
        End With

        ' CCommonTimeAccessValue
        With .OffTime
          .Enable = source.OffTime.Enable
          .GmtDirection = source.OffTime.GmtDirection
          .Hour = source.OffTime.Hour
          .Minute = source.OffTime.Minute
        End With

      End With

      Return dest

    End Function

    ''' COverTime
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then
        dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime()
      End If

      ' COverTime
      With dest

        .IsEnable = source.IsEnable
        ' The password is copied as-is, together with its enable flag.
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable

      End With

      Return dest

    End Function

#End Region

#End Region

  End Class
End Namespace
