' Converts a V66 weekly timer admin setting into its V422 form. ConvertItem fills a destination
' the caller supplies, or a new one. It rebuilds the schedule list through ConvertList. It passes
' the destination's current lunch and overtime objects to ConvertLunchTime and ConvertOverTime, so
' those objects are filled in place when present. Each fill-style helper returns the object it
' filled, so callers can use either the ByRef argument or the return value.
Namespace V66toV422.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' A Nothing dest is replaced with a new object through ByRef. source, its list, LunchTime,
        ''' OverTime and Permission must all be non-null, or reading them throws a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gives a fresh empty collection. Otherwise the list is
                ' rebuilt from the source. Either way, entries dest held before are never kept.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the current LunchTime lets the helper reuse that object. A new one is
                ' created only when it is Nothing, and the result is stored back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not replaced; its two print flags are written into the object dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns a new collection with one new setting per source entry, in source order, so
        ''' three source entries give three V422 entries at indexes 0 to 2. Each entry's on and off
        ''' times are copied into the OnTime and OffTime objects the new setting already holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim index As Integer = 0
            Dim dest As New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _CWeeklyTimerSetting As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For index = 0 To sourceList.Count - 1
                _CWeeklyTimerSetting = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With _CWeeklyTimerSetting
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
                dest.Add(_CWeeklyTimerSetting)
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same fill-or-create contract as ConvertItem, copying into the destination's
        ''' existing OnTime and OffTime.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Follows the same fill-or-create contract; the password and its enable flag are copied
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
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
