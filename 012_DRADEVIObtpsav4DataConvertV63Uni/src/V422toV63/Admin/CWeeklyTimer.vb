' Converts a V42.2 weekly timer setting into the V6.3 model by copying values field by field.
' ConvertItem is the entry point: it fills or creates the destination and rebuilds the per-day
' setting list through ConvertList. It hands the lunch-time and overtime parts to ConvertLunchTime
' and ConvertOverTime, which write into the destination's existing sub-objects when they are
' present. Unqualified collection and setting types resolve through the imports to the V6.3
' classes, so every object built here belongs to the new model.
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter

Namespace V422toV63.Admin
  ''' <summary>
  ''' V42.2 ウィークリータイマー設定からV6.3 ウィークリータイマー設定への変換クラス
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CWeeklyTimer
    ''' <summary>
    ''' ウィークリータイマーデータを変換する
    ''' </summary>
    ''' <param name="source">変換元のV42.2 ウィークリータイマーデータ</param>
    ''' <param name="dest">変換先のV6.3 ウィークリータイマーデータ</param>
    ''' <returns>変換されたV6.3ウィークリータイマーデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

      ' dest is ByRef, so when the caller passes Nothing the newly created object is stored back
      ' in the caller's variable as well as being returned.
      If dest Is Nothing Then
        dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest
        .IsEnable = source.IsEnable
        ' An empty source list gives a fresh empty V6.3 collection without calling ConvertList; a
        ' non-empty one is rebuilt entry by entry, so the destination keeps no entries from an
        ' earlier value of its list.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection   '空でない場合構造が無茶苦茶になる
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        ' The current LunchTime of dest is passed ByRef, so an existing object is filled in place
        ' and reused, while Nothing makes ConvertLunchTime create one; OverTime on the next line
        ' works the same way.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)
        ' Permission is not replaced; only its two print flags are copied onto the object dest
        ' already holds, so that object must exist.
        .Permission.FaxPrint = source.Permission.FaxPrint
        .Permission.PcPrint = source.Permission.PcPrint
      End With

      Return dest

    End Function


    ''' <summary>
    ''' ウィークリータイマーデータリストを旧データリストから変換する
    ''' </summary>
    ''' <param name="sourceList">旧データ</param>
    ''' <returns>変換後のデータリスト</returns>
    ''' <remarks>
    ''' 曜日によって時間の設定をリストとして持っているので、データの順番は変わらない
    ''' </remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim lngIndex As Integer = 0
      Dim OrgList As New CWeeklyTimerSettingCollection

      Dim CV As CWeeklyTimerSetting
      ' Walks the source by index so the output keeps the same order: seven day entries come out
      ' as seven new settings at positions 0 to 6. With an empty source the upper bound is -1, the
      ' loop never runs, and an empty collection is returned.
      For lngIndex = 0 To sourceList.Count - 1
        ' A new setting is built for every entry, so the result shares no setting objects with the
        ' V42.2 list; its OnTime and OffTime are filled in place rather than replaced.
        CV = New CWeeklyTimerSetting
        With CV
          .IsEnable = sourceList(lngIndex).IsEnable
          .Week = sourceList(lngIndex).Week
          With .OnTime
            .Enable = sourceList(lngIndex).OnTime.Enable
            .GmtDirection = sourceList(lngIndex).OnTime.GmtDirection
            .Hour = sourceList(lngIndex).OnTime.Hour
            .Minute = sourceList(lngIndex).OnTime.Minute
          End With
          With .OffTime
            .Enable = sourceList(lngIndex).OffTime.Enable
            .GmtDirection = sourceList(lngIndex).OffTime.GmtDirection
            .Hour = sourceList(lngIndex).OffTime.Hour
            .Minute = sourceList(lngIndex).OffTime.Minute
          End With
        End With

        OrgList.Add(CV)
      Next

      Return OrgList

    End Function

    ''' <summary>
    ''' 昼休み時間設定を変換する
    ''' </summary>
    ''' <param name="source">変換元の昼休み時間データ</param>
    ''' <param name="dest">変換先の昼休み時間データ格納用オブジェクト</param>
    ''' <returns>変換された昼休み時間データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
      ' As in ConvertItem, a Nothing destination is replaced by a new object that the caller's
      ' ByRef variable also receives; an existing one has its OnTime and OffTime fields
      ' overwritten.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' 時間外設定を変換する
    ''' </summary>
    ''' <param name="source">変換元の時間外設定データ</param>
    ''' <param name="dest">変換先の時間外設定データ格納用オブジェクト</param>
    ''' <returns>変換された時間外設定データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

      ' Only the enable flag and the two password fields are carried over, and the password value
      ' is copied unchanged.
      With dest
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest
    End Function

  End Class

End Namespace
