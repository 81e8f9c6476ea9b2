' Copies a weekly timer setting from the DataObjectV66s model into the DataObjectV66 model.
' ConvertItem fills the destination or creates one if none is given. It hands the per-day list to
' ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime, then
' copies the two permission flags itself. ConvertItem, ConvertLunchTime and ConvertOverTime take
' dest ByRef, create it when it is Nothing, and return the same object, so the caller's variable
' and the return value always agree. ConvertList always builds a brand-new collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.Permanent.Parameter
Namespace V66stoV66.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a newly created object here also replaces the caller's
            ' Nothing variable.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, because ConvertList also starts from a
                ' new list. Any list already on dest is replaced, never merged. An empty source
                ' simply yields an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current LunchTime is passed in so it is updated in place. If
                ' it is Nothing, ConvertLunchTime creates one and the result is stored back on
                ' dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here: dest.Permission and source.Permission must
                ' already exist, and only these two print flags are overwritten on it.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Keeps source order, so entry i of the source becomes entry i of the result. A source
        ''' with Count 0 skips the loop and returns an empty collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim destList As New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            For i = 0 To sourceList.Count - 1
                ' A fresh setting per entry keeps entries from sharing state. Its OnTime and
                ' OffTime must be non-Nothing right after construction, because they are filled
                ' but never assigned.
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With dest
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    With .OnTime
                        ' Each time point carries Enable, GmtDirection, Hour and Minute. These are
                        ' copied as-is with no range check, so out-of-range hours or minutes pass
                        ' through unchanged.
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
                destList.Add(dest)
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Same create-if-Nothing pattern as ConvertItem. The existing OnTime and OffTime objects
        ''' on dest are overwritten field by field rather than replaced.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' The overtime password and its enable flag are copied verbatim with no transformation.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.AdminSetting.Permanent.Parameter.COverTime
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
