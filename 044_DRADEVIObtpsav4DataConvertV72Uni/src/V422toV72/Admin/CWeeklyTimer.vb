' Copies a weekly timer admin setting from the V422 data objects into the V72 ones. ConvertItem
' fills the destination timer, or creates it when none is given. It hands the per-day list to
' ConvertList, and the lunch-time and overtime blocks to ConvertLunchTime and ConvertOverTime.
' ConvertList always builds a new collection. The other two helpers write into the object they are
' passed and return that same object.
Namespace V422toV72.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer,
                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
                              ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when the caller's variable holds Nothing, the new object is stored
            ' back into that variable as well as returned.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace the destination's existing list rather than merging into
                ' it, so entries already held by a reused dest are dropped.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's current LunchTime is passed in, so an existing object is
                ' updated in place and a Nothing one is created by the helper; the result is then
                ' assigned back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission on both source and dest is dereferenced with no Nothing check, so
                ' both objects must already carry a Permission instance.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                         As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0

            ' Each source entry becomes a new V72 item appended in the same order; for example,
            ' seven source days give seven items, index 0 to 6, and an empty source gives an empty
            ' collection.
            Dim destArray As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For intCount = 0 To sourceList.Count - 1 Step 1
                Dim destitem As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                destitem.IsEnable = sourceList.Item(intCount).IsEnable
                destitem.Week = sourceList.Item(intCount).Week
                With destitem
                    '#$$#0 FW Upgrade 2016.11.17 Start
                    With .OnTime
                        .Enable = sourceList.Item(intCount).OnTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OnTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OnTime.Hour
                        .Minute = sourceList.Item(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(intCount).OffTime.Enable
                        .GmtDirection = sourceList.Item(intCount).OffTime.GmtDirection
                        .Hour = sourceList.Item(intCount).OffTime.Hour
                        .Minute = sourceList.Item(intCount).OffTime.Minute
                    End With

                    '#$$#0 FW Upgrade 2016.11.17 End
                End With
                destArray.Add(destitem)
            Next

            Return destArray
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pattern as ConvertItem: reuse the given object, or create one and hand it back
            ' through the ByRef argument.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Every field of OnTime and OffTime is copied one by one, so a field added to the
                ' V72 time type stays at its default until it is listed here.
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
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime,
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                ' Password is copied unchanged alongside its enable flags, with no transformation
                ' between the two formats.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With


            Return dest
        End Function

    End Class

End Namespace
