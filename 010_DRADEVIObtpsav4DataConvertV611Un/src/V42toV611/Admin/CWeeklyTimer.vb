' Converts the weekly timer part of the V42 admin settings into the V611 model by copying values
' field by field. ConvertItem is the entry point. It fills a V611 object supplied by the caller,
' or a new one when none is given. It hands the schedule list to ConvertList, and lunch time and
' overtime to ConvertLunchTime and ConvertOverTime. The two time helpers follow the same ByRef
' pattern as ConvertItem, so they reuse an existing destination object, and the caller's variable
' ends up pointing at the object that is returned.
Option Strict On

Namespace V42toV611.Admin

  Public Class CWeeklyTimer

    ''' <summary>
    ''' WeeklyTimer情報を設定します
    ''' </summary>
    ''' <param name="source">コンバート元データ(適用後)</param>
    ''' <param name="dest">コンバート先データ(適用前)</param>
    ''' <returns>適用後のコンバート先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                 ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

      ' Because dest is ByRef, creating the object here also updates the caller's variable, and
      ' the same reference is returned at the end.
      If dest Is Nothing Then
        dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest
        'Enable
        .IsEnable = source.IsEnable

        ' WeeklyTimerSettingList
        If source.WeeklyTimerSettingList.Count = 0 Then
          ' Both branches assign a fresh collection, so any settings already in dest are discarded
          ' rather than merged, and an empty source yields an empty list.
          .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        'LunchTime / OverTime
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        ' As with LunchTime just above, the current OverTime of dest is passed ByRef, so an
        ' existing object is filled in place and a new one is created only when it is Nothing.
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        'Print
        With .Permission
          ' Permission is not created here, so dest must already hold one, and only FaxPrint and
          ' PcPrint are carried over.
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' CWeeklyTimerSettingを設定します
    ''' </summary>
    ''' <param name="sourceList">コンバート元データ(適用後)</param>
    ''' <returns>適用後のコンバート先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                  As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim i As Integer = 0
      ' Each source entry becomes a new V611 setting appended in source order, so item i of the
      ' result matches item i of sourceList.
      Dim oList As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim oResult As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

      For i = 0 To sourceList.Count - 1

        oResult = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        With oResult
          'Enable
          .IsEnable = sourceList.Item(i).IsEnable
          .Week = sourceList.Item(i).Week

          'Time
          With .OnTime
            ' The new setting's OnTime and OffTime are written into rather than created, so they
            ' must exist after construction. All four time fields, GmtDirection included, are
            ' copied unchanged.
            .Enable = sourceList.Item(i).OnTime.Enable
            .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
            .Hour = sourceList.Item(i).OnTime.Hour
            .Minute = sourceList.Item(i).OnTime.Minute
          End With
          'Time
          With .OffTime
            .Enable = sourceList.Item(i).OffTime.Enable
            .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
            .Hour = sourceList.Item(i).OffTime.Hour
            .Minute = sourceList.Item(i).OffTime.Minute
          End With

        End With
        oList.Add(oResult)

      Next

      Return oList

    End Function

    ''' <summary>
    ''' LunchTime情報を設定します
    ''' </summary>
    ''' <param name="source">コンバート元データ(適用後)</param>
    ''' <param name="dest">コンバート先データ(適用前)</param>
    ''' <returns>適用後のコンバート先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                      As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

      ' Same ByRef pattern as ConvertItem: a missing destination is created and handed back
      ' through dest as well as through the return value.
      If dest Is Nothing Then
        dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
      End If

      With dest
        'Enable
        .IsEnable = source.IsEnable

        'On
        With .OnTime
          ' The OnTime and OffTime objects on dest are filled in place, so they must exist. Source
          ' and its two time objects are read without Nothing checks.
          .Enable = source.OnTime.Enable
          .GmtDirection = source.OnTime.GmtDirection
          .Hour = source.OnTime.Hour
          .Minute = source.OnTime.Minute
        End With
        'Off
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
    ''' OverTime情報を設定します
    ''' </summary>
    ''' <param name="source">コンバート元データ(適用後)</param>
    ''' <param name="dest">コンバート先データ(適用前)</param>
    ''' <returns>適用後のコンバート先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                      As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then
        dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

      With dest
        'Enable
        .IsEnable = source.IsEnable
        'Password 
        .Password = source.Password
        ' The password is copied as-is together with its enable flag, and no other overtime fields
        ' are converted.
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest
    End Function

  End Class

End Namespace
