' Copies a V611 weekly power timer into V322 objects: its per-day settings, lunch-time and
' overtime blocks, and print permissions. ConvertItem drives the conversion, handing the day list
' to ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. Those
' two take dest's current sub-object ByRef, create it when it is Nothing and fill it in place, and
' ConvertItem also assigns their result back. Every source sub-object is read without a check, so
' all of them must be non-null.
Namespace V611toV322.Admin
    ''' <summary>
    ''' Converts a V611 weekly power timer into the V322 form. dest is passed ByRef and is created
    ''' when Nothing, so the caller's variable receives the new object.
    ''' </summary>
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches give dest a new collection, so any settings dest held before are
                ' replaced, and an empty source gives an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' dest's Permission is written in place, so it must already exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim _WeeklyTimerSetting As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Entries are converted in source order, with one new V322 setting per source entry,
            ' so the counts match.
            For i = 0 To sourceList.Count - 1
                _WeeklyTimerSetting = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With _WeeklyTimerSetting
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    '-- OnTime
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    '-- OffTime
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                destList.Add(_WeeklyTimerSetting)
            Next
            Return destList
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The block is created only when the caller's is missing. Otherwise the existing
            ' object is overwritten, and its OnTime and OffTime members must exist.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                .IsEnable = source.IsEnable
                '-- OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                '-- OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Created only when missing. The password is copied together with its enable flag, and
            ' nothing is derived.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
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
