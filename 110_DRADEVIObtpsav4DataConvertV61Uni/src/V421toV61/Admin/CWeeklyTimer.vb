' Converts a weekly-timer admin setting from the V421 data object into its V61 counterpart.
' ConvertItem is the entry point: it fills or creates the V61 object, passes the day list to
' ConvertList and the lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime, then
' copies the print permissions itself. Each helper creates its destination when it is Nothing and
' then copies field by field, so the V421 source and its nested objects must all be non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common

Namespace V421toV61.Admin
  Public Class CWeeklyTimer

#Region "全体"
    ''' <summary>
    ''' DataObjectバージョン4.2.1用からダウンロード用へ変換。
    ''' </summary>
    ''' <param name="source">変換する情報[DataObjectV421]</param>
    ''' <param name="dest">詰め変えるダウンロード用の情報[DataObjectV61]</param>
    ''' <returns>変換情報[DataObjectV61]</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
      ' dest is ByRef, so a newly created object reaches the caller through its own variable as
      ' well as through the return value.
      If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Permanent.CWeeklyTimer
      With dest
        .IsEnable = source.IsEnable

        ' An empty source list still yields a fresh empty collection, so a reused dest never keeps
        ' its old list.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
        End If
        ' The current LunchTime is passed in as the target, so an existing V61 object is filled in
        ' place and is only created when it is Nothing; OverTime on the next line works the same
        ' way.
        .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
        ' Permission is not replaced: its two flags are written into the object dest already
        ' holds, which must therefore exist.
        .Permission.FaxPrint = source.Permission.FaxPrint
        .Permission.PcPrint = source.Permission.PcPrint
      End With
      Return dest
    End Function

    ''' <summary>
    ''' DataObjectバージョン4.2.1用からダウンロード用へ変換。
    ''' </summary>
    ''' <param name="sourceList">変換するコレクション情報[DataObjectV421]</param>
    ''' <returns>変換情報[DataObjectV61]</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim i As Integer = 0
      Dim item As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      ConvertList = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


      ' Builds one new V61 entry per source entry in the same order, so index n of the result
      ' matches index n of the source.
      For i = 0 To sourceList.Count - 1
        item = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With item
          .IsEnable = sourceList(i).IsEnable
          .Week = sourceList(i).Week
          ' This nested With writes to the new item's OnTime object, which is not created here and
          ' so must already exist after construction.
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
        ConvertList.Add(item)
      Next
    End Function

    ''' <summary>
    ''' DataObjectバージョン4.2.1用からダウンロード用へ変換。
    ''' </summary>
    ''' <param name="source">変換する情報[DataObjectV421]</param>
    ''' <param name="dest">詰め変えるダウンロード用の情報[DataObjectV61]</param>
    ''' <returns>変換情報[DataObjectV61]</returns>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
      If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the overtime switch and its password settings, with the password value carried over
    ''' unchanged.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then dest = New DataObjectV61.Device.AdminSetting.Permanent.Parameter.COverTime
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest
    End Function
#End Region

  End Class
End Namespace
