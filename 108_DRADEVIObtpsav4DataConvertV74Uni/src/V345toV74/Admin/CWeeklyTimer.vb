' Copies a V345 weekly timer admin setting into its V74 counterpart, field by field, with no value
' changed along the way. ConvertItem is the entry point: it creates the target when none is given
' and copies the top-level flag. It rebuilds the day-by-day setting list through ConvertList, then
' hands the target's existing lunch-time and overtime parts to ConvertLunchTime and
' ConvertOverTime. Those two helpers fill the parts in place, creating them when absent. Each
' converter returns the object it filled, and because the target is passed ByRef a caller that
' passed Nothing also gets the new instance back in its variable.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter


Namespace V345toV74.Admin
  ''' <summary>
  ''' CWeeklyTimerクラス
  ''' </summary>
  ''' <remarks>V345からV74への変換を行う(移植開発)</remarks>
  Public Class CWeeklyTimer

#Region "Method"

    ''' <summary>
    ''' 単一オブジェクトを変換する
    ''' </summary>
    ''' <param name="source">移送元のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks>V345からV74への変換を行う(移植開発)</remarks>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
        ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer _
    ) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

      ' Creating the target here, through the ByRef parameter, means a caller may pass Nothing and
      ' still read the result from either its variable or the return value.
      If dest Is Nothing Then
        dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest

        .IsEnable = source.IsEnable

        ' Both branches replace whatever list the target held with a new collection; for a source
        ' count of 0, ConvertList would also return an empty one, because its loop runs from 0 to
        ' -1 and does nothing.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The target's current LunchTime is passed in so that an existing object is filled in
        ' place rather than replaced; if it is Nothing, ConvertLunchTime creates one.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Only the permission values are copied; the Permission object itself is not created here,
        ' so it must already exist on the target.
        .Permission.FaxPrint = source.Permission.FaxPrint
        .Permission.PcPrint = source.Permission.PcPrint

      End With
      Return (dest)

    End Function
    Public Shared Function ConvertList( _
        ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
    ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim loop1 As Int32 = 0

      Dim dest As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


      ' Each source entry becomes a new V74 setting, appended in the same order, so index n in the
      ' result matches index n in the source.
      For loop1 = 0 To sourceList.Count - 1

        Dim _Obj As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        _Obj.IsEnable = sourceList(loop1).IsEnable

        _Obj.Week = sourceList(loop1).Week

        With _Obj

          ' OnTime and OffTime are written into directly and never created, so a newly constructed
          ' setting must already hold both; hour and minute are copied without any range check.
          With .OnTime

            .Enable = sourceList(loop1).OnTime.Enable

            .GmtDirection = sourceList(loop1).OnTime.GmtDirection

            .Hour = sourceList(loop1).OnTime.Hour

            .Minute = sourceList(loop1).OnTime.Minute

          End With

          With .OffTime
            .Enable = sourceList(loop1).OffTime.Enable

            .GmtDirection = sourceList(loop1).OffTime.GmtDirection

            .Hour = sourceList(loop1).OffTime.Hour

            .Minute = sourceList(loop1).OffTime.Minute

          End With

          dest.Add(_Obj)

        End With

      Next

      Return (dest)

    End Function
    ''' <summary>
    ''' Follows the same pattern as ConvertItem: a Nothing target is created, and the target's
    ''' existing OnTime and OffTime parts are filled with the source's four time values each.
    ''' </summary>
    Public Shared Function ConvertLunchTime( _
        ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
    ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

      If dest Is Nothing Then
        dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

      Return (dest)

    End Function
    ''' <summary>
    ''' Copies the enable flag, the password and the password-enable flag unchanged into the target,
    ''' creating the target if it is Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime( _
       ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
       ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime _
   ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then
        dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

      With dest

        .IsEnable = source.IsEnable

        .Password = source.Password

        .IsPasswordEnable = source.IsPasswordEnable

      End With

      Return (dest)

    End Function


#End Region

  End Class
End Namespace
