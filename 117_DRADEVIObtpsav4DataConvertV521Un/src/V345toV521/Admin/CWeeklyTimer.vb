' Copies a weekly on/off timer setting from the V345 admin data object into the V521 one.
' ConvertItem is the entry point. It fills a destination that the caller passes in or that it
' creates, then rebuilds the per-day list through ConvertList. It hands the lunch and overtime
' parts to ConvertLunchTime and ConvertOverTime, which write into the sub-objects the destination
' already holds. Values are copied field by field with no range checks, and every source object
' and sub-object these methods read must be non-null.
Namespace V345toV521.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by the new object, and the caller
        ''' sees it through dest as well as through the return value. A non-null dest is updated in
        ''' place, so any property not set here keeps its earlier value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                ' The list is always replaced rather than merged, so entries already in dest are
                ' dropped. An empty source yields a new empty collection, which is the same result
                ' ConvertList would give because its loop would run from 0 to -1.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The LunchTime and OverTime objects that dest already holds are passed in and
                ' reused, and the helpers create them if they are Nothing. The result is assigned
                ' back, so dest always ends up holding the object the helper returned.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are copied, and they go into the Permission object
                ' dest already holds rather than a new one.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        'WeeklyTimerSettingList
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a fresh collection with one new setting per source entry, in the same order.
            ' For example, three source entries at indices 0 to 2 give three added items. The
            ' source collection is only read.
            Dim i As Integer = 0
            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ConvertList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                ' A new item is made on each pass so no two entries share an object. Its OnTime
                ' and OffTime are written in place, not replaced.
                destItem = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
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
                ConvertList.Add(destItem)
            Next
        End Function

        'LunchTime
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same dest pattern as ConvertItem: a Nothing dest is created, otherwise the given
            ' object is updated in place and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' For both the on time and the off time, the enable flag, GMT direction, hour and
            ' minute are copied unchanged. Hour and minute are not bounds-checked.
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

        'OverTime
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            ' OverTime carries its enable flag plus a password with a separate enable flag. The
            ' password value is copied as-is.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
