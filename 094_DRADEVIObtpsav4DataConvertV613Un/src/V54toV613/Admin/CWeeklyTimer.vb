' Copies a V54 weekly timer admin setting into the V613 object model, field by field. ConvertItem
' is the entry point. It fills or creates the destination, rebuilds the weekly schedule list
' through ConvertList, and hands lunch time and overtime to ConvertLunchTime and ConvertOverTime.
' Those two helpers reuse the destination's existing sub-object when one is passed in. Every
' helper returns the object it filled, so callers can use either the return value or the ByRef
' argument.
Namespace V54toV613.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert 1 item
        ''' </summary>
        ''' <param name="source">Data v54 input</param>
        ''' <param name="dest">Data v613 desination</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so when the caller passes Nothing the new object is also written back
            ' to the caller's variable, not only returned.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                'Is Enable
                .IsEnable = source.IsEnable
                'WeeklyTimerSetting List
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                'Lunch Time
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                'Overtime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'Permission
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V613 collection with one new entry per source entry, in source order, so
        ''' entry i of the result comes from entry i of the input. A zero-count input returns an
        ''' empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim idx As Int32 = 0
            Dim desList As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For idx = 0 To sourceList.Count - 1
                Dim item As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                item.IsEnable = sourceList(idx).IsEnable
                item.Week = sourceList(idx).Week
                With item
                    ' The on and off times are copied part by part (enable flag, GMT direction,
                    ' hour, minute) into the sub-objects of the newly created item, with no range
                    ' check or change of value.
                    .OnTime.Enable = sourceList(idx).OnTime.Enable
                    .OnTime.GmtDirection = sourceList(idx).OnTime.GmtDirection
                    .OnTime.Hour = sourceList(idx).OnTime.Hour
                    .OnTime.Minute = sourceList(idx).OnTime.Minute


                    .OffTime.Enable = sourceList(idx).OffTime.Enable
                    .OffTime.GmtDirection = sourceList(idx).OffTime.GmtDirection
                    .OffTime.Hour = sourceList(idx).OffTime.Hour
                    .OffTime.Minute = sourceList(idx).OffTime.Minute
                End With
                desList.Add(item)
            Next
            Return desList
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertItem: reuse or create dest, then copy the enable flag
        ''' and both on and off time parts unchanged.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                'Is Enable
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
        ''' Copies the overtime enable flag, password and password-enable flag unchanged into the
        ''' reused or newly created dest.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime()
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
