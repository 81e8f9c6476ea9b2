' Converts the v3.1 weekly timer admin setting into its v5.2.1 counterpart by copying fields one
' by one. ConvertItem is the entry point: it fills a destination that is either passed in or newly
' created, rebuilds the timer entry list through ConvertList, and hands the lunch-time and
' overtime parts to ConvertLunchTime and ConvertOverTime, which use the same create-if-Nothing
' pattern. Only the list is replaced by a new collection each time. The other parts are written
' into objects the destination already holds, and new ones are made for lunch time and overtime
' when those are Nothing.
Imports V521Admin_PWT = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports V521Admin_Perm = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Namespace V31toV521.Admin
  Public Class CWeeklyTimer


    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V521Admin_Perm.CWeeklyTimer) As V521Admin_Perm.CWeeklyTimer
      ' Because dest is ByRef, a new object created here also replaces the caller's variable, and
      ' this same object is what gets returned.
      If dest Is Nothing Then
        dest = New V521Admin_Perm.CWeeklyTimer
      End If

      With dest

        .IsEnable = source.IsEnable

        ' Both branches assign a new collection, so the destination never keeps entries from an
        ' earlier value; an empty source simply skips the loop in ConvertList.
        If source.WeeklyTimerSettingList.Count = 0 Then
          .WeeklyTimerSettingList = New V521Admin_PWT.CWeeklyTimerSettingCollection
        Else
          .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
        End If

        ' Passing the property ByRef lets VB copy a newly created object back into LunchTime; the
        ' assignment then stores that same returned object.
        .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
        .OverTime = ConvertOverTime(source.OverTime, .OverTime)

        ' Only the two print permissions are copied, and they go into the Permission object dest
        ' already holds rather than a new one.
        With .Permission
          .FaxPrint = source.Permission.FaxPrint
          .PcPrint = source.Permission.PcPrint
        End With

      End With

      Return dest
    End Function


    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V521Admin_PWT.CWeeklyTimerSettingCollection
      Dim listCount As Integer = 0
      ' A new collection and new entries are built on every call, so no source object ends up
      ' shared with the destination.
      Dim destList As New v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      ' Entries are appended in source order; with a count of 0 the loop does not run and an empty
      ' collection is returned.
      For listCount = 0 To sourceList.Count - 1

        Dim _dest = New V521Admin_PWT.CWeeklyTimerSetting

        With _dest
          .IsEnable = sourceList(listCount).IsEnable
          .Week = sourceList(listCount).Week
          With .OnTime
            .Enable = sourceList(listCount).OnTime.Enable
            .GmtDirection = sourceList(listCount).OnTime.GmtDirection
            .Hour = sourceList(listCount).OnTime.Hour
            .Minute = sourceList(listCount).OnTime.Minute
          End With

          With .OffTime
            .Enable = sourceList(listCount).OffTime.Enable
            .GmtDirection = sourceList(listCount).OffTime.GmtDirection
            .Hour = sourceList(listCount).OffTime.Hour
            .Minute = sourceList(listCount).OffTime.Minute
          End With

        End With

        destList.Add(_dest)
      Next
      Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V521Admin_PWT.CLunchTime) As V521Admin_PWT.CLunchTime
      If dest Is Nothing Then
        dest = New V521Admin_PWT.CLunchTime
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

    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V521Admin_PWT.COverTime) As V521Admin_PWT.COverTime
      If dest Is Nothing Then
        dest = New V521Admin_PWT.COverTime
      End If

      With dest
        .IsEnable = source.IsEnable
        ' The password is copied exactly as given, with no change of form.
        .Password = source.Password
        .IsPasswordEnable = source.IsPasswordEnable
      End With

      Return dest
    End Function

  End Class
End Namespace
