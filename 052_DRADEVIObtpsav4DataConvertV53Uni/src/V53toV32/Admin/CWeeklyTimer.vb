' Converts a V53 weekly timer setting into the V32 one by copying each field unchanged.
' ConvertItem fills the destination or creates it when it is Nothing. It rebuilds the timer
' setting list through ConvertList. It passes the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime, which follow the same fill-or-create pattern. Values such
' as Week, Hour, Minute and GmtDirection are not translated, so they reach V32 exactly as V53
' holds them.
Namespace V53toV32.Admin
  Public Class CWeeklyTimer

#Region "Convert From Source"

    ''' <summary>
    ''' dest is ByRef. If the caller's variable holds Nothing, it receives the new object, which is
    ''' also returned. An existing dest is updated in place, and any members this method does not
    ''' set keep their values.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

      If dest Is Nothing Then
        dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer()
      End If

      With dest

        .IsEnable = source.IsEnable

        ' An empty source gives a fresh empty collection. Both branches replace whatever list dest
        ' held before.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' The current LunchTime is passed in so that ConvertLunchTime reuses it when present.
        ' Assigning the result back keeps a newly created one.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Permission is written in place and is not created here, so dest.Permission has to be
        ' non-Nothing at this point.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With

      End With

      Return dest

    End Function

    ''' <summary>
    ''' Builds a new V32 collection with one new setting per source entry, in source order. For
    ''' three entries, i takes the values 0, 1 and 2, and three settings are added.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim settings As New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

      Dim i As Integer = 0

      ' i starts at 0 from its declaration. When Count is 0, the range 0 to -1 is empty and
      ' nothing is added.
      For i = i To sourceList.Count - 1

        Dim setting As New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

        With setting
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

        settings.Add(setting)

      Next

      Return settings

    End Function

    ''' <summary>
    ''' Same fill-or-create pattern as ConvertItem. The on and off times are copied member by member
    ''' into the sub-objects that dest already holds.
    ''' </summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

      If dest Is Nothing Then
        dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
    ''' The overtime flag, the password and the password flag are copied directly, with no
    ''' conversion.
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then
        dest = New v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime()
      End If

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
