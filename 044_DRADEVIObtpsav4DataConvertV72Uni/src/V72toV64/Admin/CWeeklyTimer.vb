' Copies a V72 weekly timer setting into the V64 data object of the same shape, field by field.
' ConvertItem is the entry point. It fills or creates the destination, rebuilds the per-day timer
' list through ConvertList, and hands the lunch-time and over-time parts to ConvertLunchTime and
' ConvertOverTime. Those two reuse the sub-objects the destination already holds when present. No
' value is translated; each setting is carried over unchanged.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV64

Namespace V72toV64.Admin
Public Class CWeeklyTimer

#Region " ConvertItem "

  ''' <summary>
  ''' 項目のデータをV64と変换する
  ''' </summary>
  Public Shared Function ConvertItem( _
                                      ByVal source As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                      ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer _
                                      ) As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer

    ' dest is ByRef, so when the caller passes Nothing the new object is written back to the
    ' caller's variable as well as returned.
    If dest Is Nothing Then
      dest = New DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer()
    End If
    With dest
      .IsEnable = source.IsEnable
      ' Either branch replaces any list dest already had. An empty source gives a fresh empty
      ' collection, which ConvertList would also return because its loop runs zero times;
      ' source.WeeklyTimerSettingList must not be Nothing here.
      If source.WeeklyTimerSettingList.Count = 0 Then
        .WeeklyTimerSettingList = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Else
        .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
      End If
      ' The existing dest.LunchTime is passed in, so it is updated in place when present and
      ' created only when Nothing; the result is assigned back either way.
      .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
      .OverTime = ConvertOverTime(source.OverTime, .OverTime)
      ' Permission is updated in place, so dest.Permission must already be non-Nothing; only the
      ' two print flags are carried over.
      With .Permission
        .FaxPrint = source.Permission.FaxPrint
        .PcPrint = source.Permission.PcPrint
      End With
    End With

    Return dest

  End Function
#End Region

#Region "ConvertList"

  Public Shared Function ConvertList( _
                                      ByVal sourceList As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                      ) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    Dim i As Integer = 0
    Dim result As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

    ' Builds one new V64 item per source entry in index order, so three source entries yield three
    ' items at positions 0 to 2.
    For i = 0 To sourceList.Count - 1
      Dim item As New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
      item.IsEnable = sourceList.Item(i).IsEnable
      item.Week = sourceList.Item(i).Week
      With item
        ' OnTime and OffTime are written into the objects the new item already holds, so both must
        ' exist once the item is constructed or these assignments throw.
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
      result.Add(item)
    Next

    Return result
  End Function

#End Region


#Region "ConvertLunchTime"

  ''' <summary>
  ''' 项目的lunchTime中的值，写入相应的V64
  ''' </summary>
  Public Shared Function ConvertLunchTime( _
                                            ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime

    ' Follows the same create-if-Nothing rule as ConvertItem; an existing dest keeps its identity
    ' and only the listed fields are overwritten.
    If dest Is Nothing Then
      dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime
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


#End Region

#Region "ConvertOverTime"

  ''' <summary>
  ''' 项目的overTime中的值，写入相应的V64
  ''' </summary>
  Public Shared Function ConvertOverTime( _
                                          ByVal source As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                          ByRef dest As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime _
                                          ) As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime

    If dest Is Nothing Then
      dest = New DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime
    End If

    With dest
      .IsEnable = source.IsEnable
      ' The password is assigned directly from the V72 value, together with its enable flag.
      .Password = source.Password
      .IsPasswordEnable = source.IsPasswordEnable
    End With

    Return dest

  End Function

#End Region


End Class
End Namespace
