' Copies a weekly timer setting from the V71 data object model into the V422 one. ConvertItem is
' the entry point: it fills either a target passed in by the caller or a newly created one. It
' rebuilds the schedule list through ConvertList, and hands the target's existing LunchTime and
' OverTime members to ConvertLunchTime and ConvertOverTime, which fill them in place or create
' them when absent. Each helper copies field by field, so only the fields named here carry over;
' anything else on the target keeps its current or default value.
Namespace V71toV422.Admin
   Public Class CWeeklyTimer

#Region "Convert Single Item"

      ''' <summary>
      ''' dest is ByRef, so when the caller passes Nothing the new object is also written back to
      ''' the caller's variable, and the same object is returned.
      ''' </summary>
      Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer,
                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) _
                    As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

         If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer

         With dest
            .IsEnable = source.IsEnable
            ' The target list is always replaced, never merged: an empty source gives a fresh
            ' empty collection rather than keeping entries the target already held.
            If source.WeeklyTimerSettingList.Count = 0 Then
               .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
               .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The target's current LunchTime is passed in so an existing object is reused; a
            ' Nothing member is created inside the helper, and the returned object is stored back
            ' on the target.
            .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
            ' Only the two print permissions are copied; the Permission object itself is the one
            ' already on the target.
            With .Permission
               .FaxPrint = source.Permission.FaxPrint
               .PcPrint = source.Permission.PcPrint
            End With
         End With

         Return dest
      End Function

      ''' <summary>
      ''' Convert WeeklyTimerSettingList from V6.9 to V4.2.2(Category 7)
      ''' </summary>
      Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
         Dim index As Integer = 0
         ' The result is built in the function-name variable, so an empty source returns an empty
         ' collection; items keep source order, e.g. three settings map to indices 0, 1, 2.
         ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
         Dim item As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
         For index = 0 To sourceList.Count - 1
            ' A new setting is created for each entry, so the result shares no setting objects
            ' with the source list.
            item = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With item
               .IsEnable = sourceList(index).IsEnable
               .Week = sourceList(index).Week
               With .OnTime
                  .Enable = sourceList(index).OnTime.Enable
                  .GmtDirection = sourceList(index).OnTime.GmtDirection
                  .Hour = sourceList(index).OnTime.Hour
                  .Minute = sourceList(index).OnTime.Minute
               End With
               With .OffTime
                  .Enable = sourceList(index).OffTime.Enable
                  .GmtDirection = sourceList(index).OffTime.GmtDirection
                  .Hour = sourceList(index).OffTime.Hour
                  .Minute = sourceList(index).OffTime.Minute
               End With
            End With
            ConvertList.Add(item)

         Next index

      End Function

      ''' <summary>
      ''' Convert LunchTime from V6.9 to V4.2.2(Category 7)
      ''' </summary>
      Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                    As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

         ' Same pattern as ConvertItem: a Nothing target is created here and written back through
         ' ByRef.
         If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
      ''' Convert OverTime from V6.9 to V4.2.2(Category 7)
      ''' </summary>
      Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) _
                    As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

         ' Only IsEnable, Password and IsPasswordEnable are copied; a Nothing target is created
         ' here and returned.
         If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime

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
