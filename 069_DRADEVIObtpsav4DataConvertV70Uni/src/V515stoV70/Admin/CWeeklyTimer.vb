' Copies weekly power-timer settings from the V515s admin data objects into their V70
' counterparts. ConvertItem is the entry point. It fills a supplied or newly created V70 object,
' hands the per-day list to ConvertList and the lunch and overtime blocks to ConvertLunchTime and
' ConvertOverTime, then copies the permission flags. ConvertItem and the two block converters
' share one pattern: when dest is Nothing they create it, and because dest is ByRef the caller's
' variable then points at that new object too.
Imports DRADEVIO.bt.psa.v4

Namespace V515stoV70.Admin
  Public Class CWeeklyTimer

    ''' <summary>
    ''' DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer クラスの相互変換を行います。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先(相互変換の時のみ指定)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer

      If dest Is Nothing Then
        dest = New DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest
        .IsEnable = source.IsEnable
        ' The weekly list on dest is always replaced by a new collection and never merged with
        ' entries it already held; an empty source gives an empty V70 collection.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        ' Passing the existing LunchTime as dest lets the converter update that object in place;
        ' only when it is Nothing is a new one created and stored back through the property.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)
        ' Permission is not replaced; its two print flags are written onto the object dest already
        ' holds.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim i As Integer = 0
      ' Each call builds a fresh collection with one new V70 setting per source entry, kept in
      ' source order, so source index 2 becomes the third item.
      Dim objCollection As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


      For i = 0 To sourceList.Count - 1
        Dim _DataObjectV300CWeeklyTimerSetting As New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        _DataObjectV300CWeeklyTimerSetting.IsEnable = sourceList(i).IsEnable
        _DataObjectV300CWeeklyTimerSetting.Week = sourceList(i).Week
        With _DataObjectV300CWeeklyTimerSetting
          ' OnTime and OffTime are filled field by field on the objects the new setting already
          ' exposes, copying the enable flag, GMT direction, hour and minute unchanged.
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
        objCollection.Add(_DataObjectV300CWeeklyTimerSetting)
      Next

      Return objCollection

    End Function
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime

      If dest Is Nothing Then
        dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then
        dest = New DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

      With dest
        .IsEnable = source.IsEnable
        ' The password is carried over as is, together with its enable flag.
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest
    End Function
  End Class
End Namespace
