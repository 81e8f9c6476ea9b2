' Copies a weekly timer configuration from the V345 data objects into the V53 ones, field by
' field. ConvertItem is the entry point: it copies the top-level flags, rebuilds the per-day
' setting list through ConvertList, and hands the lunch and overtime sub-objects to
' ConvertLunchTime and ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime each
' take their target ByRef. Each creates the target only when it is Nothing, otherwise writes into
' the existing object, and returns that object. Source objects and their nested members are read
' without null checks, so all of them must be present.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V345toV53.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                          ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                       As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Creating dest here also replaces the caller's variable through ByRef, so a caller
        ' passing Nothing gets the new object both as the return value and in its own argument.
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer()
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source list and a populated one both end with a newly built collection, so
            ' any entries dest already held are discarded rather than merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New CWeeklyTimerSettingCollection()
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            ' Passing the target's current LunchTime lets an existing object be filled in place;
            ' assigning the result back stores the new instance when it was Nothing.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest.Permission must already exist when this
            ' runs.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With
        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        Dim destList As New CWeeklyTimerSettingCollection

        ' Entries are converted in index order, so the destination keeps the source's ordering
        ' with one entry per source entry; a Count of 0 skips the loop and returns an empty
        ' collection.
        For i = 0 To sourceList.Count - 1

            Dim work_WeeklyTimerSetting As New CWeeklyTimerSetting
            With work_WeeklyTimerSetting
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' OnTime and OffTime are written into rather than assigned, so each new
                ' CWeeklyTimerSetting must already provide those sub-objects.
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
            destList.Add(work_WeeklyTimerSetting)

        Next
        Return destList
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                               ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                            As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                              ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                           As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime()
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
