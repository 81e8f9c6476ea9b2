' Converts V71 weekly timer settings to V66. ConvertItem copies the enable flag and the print
' permissions itself and hands the day list, lunch time and overtime parts to ConvertList,
' ConvertLunchTime and ConvertOverTime. The latter two fill the object dest already holds, or a
' new one when it holds Nothing, and ConvertItem stores what they return back on dest.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66.Common

Namespace V71toV66.Admin
  Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer

      If dest Is Nothing Then
        dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      With dest

        .IsEnable = source.IsEnable

        ' Both branches leave a new collection on dest, so any day entries dest held before are
        ' discarded; an empty source gives an empty list.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If
        ' dest's current LunchTime and OverTime are passed so they are filled in place when
        ' present; assigning the results back covers the case where one was Nothing and a new
        ' object was made.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)
        .Permission.FaxPrint = source.Permission.FaxPrint
        .Permission.PcPrint = source.Permission.PcPrint
      End With

      Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim IndexCount As Integer = 0
      Dim destList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      ' One new V66 setting is made per source item, in the same order; for an empty source the
      ' loop body never runs.
      For IndexCount = 0 To sourceList.Count - 1

        Dim destItem As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        With destItem

          .IsEnable = sourceList(IndexCount).IsEnable
          .Week = sourceList(IndexCount).Week

          With .OnTime
            ' Each on and off time copies Enable, GmtDirection, Hour and Minute as they stand,
            ' without any conversion.
            .Enable = sourceList(IndexCount).OnTime.Enable
            .GmtDirection = sourceList(IndexCount).OnTime.GmtDirection
            .Hour = sourceList(IndexCount).OnTime.Hour
            .Minute = sourceList(IndexCount).OnTime.Minute
          End With

          With .OffTime
            .Enable = sourceList(IndexCount).OffTime.Enable
            .GmtDirection = sourceList(IndexCount).OffTime.GmtDirection
            .Hour = sourceList(IndexCount).OffTime.Hour
            .Minute = sourceList(IndexCount).OffTime.Minute
          End With

        End With

        destList.Add(destItem)

      Next
      Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime

      If dest Is Nothing Then
        dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime

      If dest Is Nothing Then
        dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

      With dest

        ' Password is copied along with IsPasswordEnable whether or not the password is enabled.
        .IsEnable = source.IsEnable
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable

      End With

      Return dest
    End Function

  End Class
End Namespace
