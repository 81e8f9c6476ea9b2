' Converts a V50 weekly timer admin setting into its V72 form by copying fields member by member.
' ConvertItem copies the top-level flag and the permission flags itself. It hands the setting list
' to ConvertList, and the lunch-time and overtime blocks to their own converters. Converters that
' take a ByRef dest fill the existing object in place and create one only when dest is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Namespace V50toV72.Admin
  Public Class CWeeklyTimer

    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

      ' Because dest is ByRef, a newly created timer also reaches the caller's variable, not just
      ' the return value.
      If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
      With dest
        .IsEnable = source.IsEnable

        ' Both branches install a new collection, replacing whatever list dest held.
        ' source.WeeklyTimerSettingList is read without a check, so it must not be Nothing.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The existing LunchTime and OverTime of dest are passed in to be filled in place. Each
        ' result is assigned back, so a missing sub-object ends up created.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Permission is not replaced; only its two print flags are overwritten on the object dest
        ' already holds.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With

      End With

      Return dest
    End Function

    '---------------------------------------------------------------------------
    ''' <summary>
    ''' ????u???Xؒ?
    ''' </summary>
    ''' <param name="sourceList">???u???Xؒ??50</param>
    ''' <returns>???u???Xؒ??72</returns>
    '---------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

      Dim i As Integer = 0
      '72ؒ???
      Dim rDest As New CWeeklyTimerSettingCollection
      '??m???
      Dim dest As CWeeklyTimerSetting

      ' One new entry is built per source entry, in source order. For example, 3 source entries
      ' give i = 0, 1, 2 and 3 results, and an empty source runs zero times and returns an empty
      ' collection.
      For i = 0 To sourceList.Count - 1
        dest = New CWeeklyTimerSetting
        dest.IsEnable = sourceList.Item(i).IsEnable
        dest.Week = sourceList.Item(i).Week

        With dest
          ' The on and off times are written into the sub-objects of the newly created entry,
          ' keeping enable flag, GMT direction, hour and minute unchanged.
          With .OnTime
            .Enable = sourceList.Item(i).OnTime.Enable
            .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
            .Hour = sourceList.Item(i).OnTime.Hour
            .Minute = sourceList.Item(i).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList.Item(i).OffTime.Enable
            .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
            .Hour = sourceList.Item(i).OffTime.Hour
            .Minute = sourceList.Item(i).OffTime.Minute
          End With
        End With


        rDest.Add(dest)

      Next

      Return rDest
    End Function


    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

      If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

      With dest
        ' The overtime password and both enable flags are copied as they stand; no other overtime
        ' data is carried.
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest
    End Function

  End Class
End Namespace
