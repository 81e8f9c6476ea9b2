' Copies a V63 weekly-timer admin setting into the V611 model. ConvertItem fills the top-level
' object and hands the setting list, lunch time and over time to the three helpers, each of which
' builds or fills its V611 counterpart field by field. ConvertItem and the two single-object
' helpers take the destination ByRef and create it when it is Nothing, so a caller can pass an
' existing object to be overwritten or pass Nothing and use the returned one. No value is
' transformed on the way; each field is copied as is.
Imports DRADEVIO.bt.psa.v4

Namespace V63toV611.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            ' source is dereferenced without a Nothing check, so callers must pass a populated V63
            ' object; dest is created here when missing, and because it is ByRef the caller sees
            ' the new instance too.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer()
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a new empty collection; ConvertList would give the
                ' same result for zero items, so either branch leaves a fresh collection that
                ' shares nothing with the source.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current .LunchTime is passed ByRef, and because it is a property VB writes
                ' the helper's value back after the call; the return value is then assigned again,
                ' so an existing LunchTime object is filled and kept rather than replaced.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only the two permission flags are copied; Permission on dest is filled in place,
                ' so it must already exist on dest.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function
        'Convert WeeklyTimerSettingList()
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                             As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new collection with one new V611 setting per source item, in source order;
            ' for an empty source list the loop does not run and an empty collection is returned.
            Dim destList As New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim Index As Integer = 0
            Dim dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For Index = 0 To sourceList.Count - 1
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()

                ' The on and off times are written into sub-objects of the freshly constructed
                ' setting, so those sub-objects must exist once its constructor returns.
                With dest
                    .IsEnable = sourceList.Item(Index).IsEnable
                    .Week = sourceList.Item(Index).Week

                    With .OnTime
                        .Enable = sourceList.Item(Index).OnTime.Enable
                        .GmtDirection = sourceList.Item(Index).OnTime.GmtDirection
                        .Hour = sourceList.Item(Index).OnTime.Hour
                        .Minute = sourceList.Item(Index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(Index).OffTime.Enable
                        .GmtDirection = sourceList.Item(Index).OffTime.GmtDirection
                        .Hour = sourceList.Item(Index).OffTime.Hour
                        .Minute = sourceList.Item(Index).OffTime.Minute
                    End With
                End With

                destList.Add(dest)
            Next

            Return destList
        End Function
        'Convert LunchTime
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                  As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same create-if-missing pattern as ConvertItem; IsEnable and both time windows
            ' (enable flag, GMT direction, hour, minute) are copied with no range checks.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        'Convert COverTime
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                 As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The password is copied verbatim alongside its enable flag, with no re-encoding.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime()

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
