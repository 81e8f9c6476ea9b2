' Converts the weekly on/off timer part of the permanent admin settings from the V422 data object
' to the V612 one. ConvertItem drives the conversion: it fills a destination object field by field
' and hands the schedule list, the lunch-time window and the overtime block to the other three
' functions, which can also be called alone. Each ByRef destination is created when it arrives as
' Nothing. Callers can therefore pass an existing V612 object to fill, or nothing at all, and in
' both cases the filled object is also returned.
Namespace V422toV612.Admin

    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When dest is Nothing a fresh object is created, and because dest is ByRef the
            ' caller's variable then points to that new object too.
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' Both branches put a new collection in place, so any entries dest already held
                ' are replaced rather than merged; the empty case simply skips ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime and OverTime are passed ByRef, so VB writes back whatever
                ' the helper creates or returns; a child that is Nothing is filled with a new
                ' object instead of causing a failure.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim TotalCount As Integer = 0
            Dim destlist As New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Builds one new V612 entry per source entry in the same order, so index n of the
            ' result matches index n of the source; a source with zero entries yields an empty
            ' collection.
            For TotalCount = 0 To sourceList.Count - 1
                dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With dest
                    .IsEnable = sourceList(TotalCount).IsEnable
                    .Week = sourceList(TotalCount).Week
                    ' OnTime and OffTime are filled in place rather than created here, so a newly
                    ' constructed V612 setting must already hold both objects.
                    With .OnTime
                        .Enable = sourceList(TotalCount).OnTime.Enable
                        .GmtDirection = sourceList(TotalCount).OnTime.GmtDirection
                        .Hour = sourceList(TotalCount).OnTime.Hour
                        .Minute = sourceList(TotalCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(TotalCount).OffTime.Enable
                        .GmtDirection = sourceList(TotalCount).OffTime.GmtDirection
                        .Hour = sourceList(TotalCount).OffTime.Hour
                        .Minute = sourceList(TotalCount).OffTime.Minute
                    End With
                End With
                destlist.Add(dest)
            Next
            Return destlist
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                ' The lunch window copies the same four time fields as the weekly entries, with no
                ' conversion of hour, minute or GMT direction.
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime password and its enable flag are carried across unchanged, with no
            ' transformation applied.
            If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
    End Class
End Namespace
