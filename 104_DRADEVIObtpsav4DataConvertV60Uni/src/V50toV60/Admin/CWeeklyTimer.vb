' Converts the weekly timer part of the permanent admin settings from the V50 data model to V60.
' ConvertItem copies the top-level enable flag and the print permissions itself. It hands the
' schedule list, the lunch break and the overtime block to ConvertList, ConvertLunchTime and
' ConvertOverTime. The item converters share one pattern: a Nothing destination is replaced by a
' new V60 object through the ByRef parameter, then filled field by field from the source and
' returned. Callers may therefore pass either an existing object or Nothing.
Namespace V50toV60.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Fills dest in place when one is given, so V60 fields this method does not set keep their
        ''' earlier values. Passing Nothing yields a new object, which is also written back to the
        ''' caller's variable because dest is ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer

            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' An empty source list gets a fresh empty V60 collection. Either branch replaces
                ' dest's earlier list rather than merging into it.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime and OverTime objects are passed ByRef, so they are
                ' updated in place or created if absent, and the returned reference is stored
                ' back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Only the fax-print and PC-print flags are copied, into the Permission object
                ' that dest already holds.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Converts the list.
        ''' </summary>
        ''' <param name="sourceList">The sourceList.</param>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new collection with one V60 setting per source entry, in the same index
            ' order; for example, a source with three entries yields three settings at indexes 0
            ' to 2. A zero-count source skips the loop and returns an empty collection.
            Dim listCnt As Integer = 0
            Dim retList As New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim targeData As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For listCnt = 0 To sourceList.Count - 1
                targeData = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With targeData
                    .IsEnable = sourceList(listCnt).IsEnable
                    .Week = sourceList(listCnt).Week
                    ' On and off times are copied field by field, including the GMT direction, so
                    ' the hour and minute values carry over unchanged with no time-zone
                    ' adjustment.
                    With .OnTime
                        .Enable = sourceList(listCnt).OnTime.Enable
                        .GmtDirection = sourceList(listCnt).OnTime.GmtDirection
                        .Hour = sourceList(listCnt).OnTime.Hour
                        .Minute = sourceList(listCnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(listCnt).OffTime.Enable
                        .GmtDirection = sourceList(listCnt).OffTime.GmtDirection
                        .Hour = sourceList(listCnt).OffTime.Hour
                        .Minute = sourceList(listCnt).OffTime.Minute
                    End With

                End With
                retList.Add(targeData)
            Next
            Return retList
        End Function
        ''' <summary>
        ''' Converts the lunch time.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same fill-or-create contract as ConvertItem: the lunch break's enable flag and its
            ' start and end times are copied one field at a time into dest.
            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Converts the over time.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                ' The overtime password and its enable flag are copied as stored, with no
                ' transformation.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
