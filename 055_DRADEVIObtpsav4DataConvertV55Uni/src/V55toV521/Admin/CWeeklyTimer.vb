' Copies a V55 weekly timer admin setting into the V521 object model, field by field. ConvertItem
' is the entry point. It fills or creates the destination and rebuilds the per-day settings list
' through ConvertList. It also fills the lunch-time and overtime sub-objects through
' ConvertLunchTime and ConvertOverTime. ConvertItem and those two helpers take an optional
' destination and return the object they filled, so a caller can convert into an existing V521
' object or let one be created.
Namespace V55toV521.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Writes into dest when one is given, so V521 fields not listed here keep their earlier
        ''' values. Because dest is ByRef, a Nothing passed in a variable comes back set to the new
        ''' object, as well as being returned. source and its WeeklyTimerSettingList, LunchTime,
        ''' OverTime and Permission must not be Nothing. dest.Permission must already exist, because
        ''' only its fields are assigned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                'If is not specified for destination object,
                'create new object.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches put a fresh collection in dest, so settings already in dest are
                ' discarded, not merged. An empty source gives an empty list without calling
                ' ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in as the target, so it is filled
                ' in place when present and created only when Nothing. The returned object is
                ' stored back either way; OverTime below works the same way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '========================================
                '// dest.Permission has sub item.
                '========================================
                With .Permission
                    ' Only the fax and PC print permissions are carried over; any other field of
                    ' dest.Permission is left as it was.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V521 collection with one new setting per source entry, in the same order: a
        ''' source of 7 entries yields 7, with index 0 mapped to index 0. Each new setting's OnTime
        ''' and OffTime must exist after construction, since only their Enable, GmtDirection, Hour
        ''' and Minute values are copied.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0
            destList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For intCount = 0 To sourceList.Count - 1
                destItem = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList(intCount).IsEnable
                    .Week = sourceList(intCount).Week
                    With .OnTime
                        .Enable = sourceList(intCount).OnTime.Enable
                        .GmtDirection = sourceList(intCount).OnTime.GmtDirection
                        .Hour = sourceList(intCount).OnTime.Hour
                        .Minute = sourceList(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intCount).OffTime.Enable
                        .GmtDirection = sourceList(intCount).OffTime.GmtDirection
                        .Hour = sourceList(intCount).OffTime.Hour
                        .Minute = sourceList(intCount).OffTime.Minute
                    End With
                End With
                destList.Add(destItem)
            Next intCount
            Return destList
        End Function

        ''' <summary>
        ''' Copies the enable flag and both time points field for field. Hour and Minute are not
        ''' range-checked, so any value passes through unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The password is copied as it is, next to its enable flags, so the V521 object holds the
        ''' same value the V55 one did.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime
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
