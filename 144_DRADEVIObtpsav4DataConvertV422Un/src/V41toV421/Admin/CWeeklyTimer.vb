' Converts a v41 weekly timer setting into the v421 form, including its per-day on and off times,
' a lunch time window, an overtime password rule and print permissions. ConvertItem fills the
' top-level object and delegates to ConvertList for the day entries and to ConvertLunchTime and
' ConvertOverTime for the two sub-objects. ConvertLunchTime and ConvertOverTime, like ConvertItem,
' fill a given target or create one when handed Nothing. Every value is copied as is; none is
' recalculated.
Namespace V41toV421.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Convert Weekly Timer Source-objectFrom 41-To 421
    ''' </summary>
    ''' <param name="source">source-object</param>
    ''' <param name="dest">dest-object. if null will create new .</param>
    ''' <returns>filled dest-object.</returns>
    Public Shared Shadows Function ConvertItem( _
    ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, _
    ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Creating dest here lets callers pass Nothing and still receive a populated object
        ' through the ByRef argument.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Both branches install a new collection, so any entries already in dest are dropped
            ' rather than merged; an empty source skips ConvertList and yields an empty
            ' collection.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If


            ' The current LunchTime of dest is handed in as the target. It is reused and filled
            ' when present, and replaced by a fresh object when it is Nothing; assigning the
            ' result back covers both cases. OverTime on the next line follows the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            ' Permission is not created here, so dest must already carry a Permission object.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Convert Weekly Timer Setting List Source-objectFrom 41-To 421
    ''' </summary>
    ''' <param name="sourceList">source-object</param>
    ''' <returns>filled dest-object.</returns>
    Public Shared Shadows Function ConvertList( _
    ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim lpCount As Integer = 0
        Dim dest As New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objWeeklyTimerSetting As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Each source entry becomes a newly built v421 entry in the same order, so index n of the
        ' result matches index n of the source; a list of 3 days gives 3 entries.
        For lpCount = 0 To sourceList.Count - 1
            objWeeklyTimerSetting = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With objWeeklyTimerSetting
                .IsEnable = sourceList.Item(lpCount).IsEnable
                .Week = sourceList.Item(lpCount).Week

                ' OnTime and OffTime are written to without being created, so a newly constructed
                ' setting must already hold both.
                With .OnTime
                    .Enable = sourceList.Item(lpCount).OnTime.Enable
                    .GmtDirection = sourceList.Item(lpCount).OnTime.GmtDirection
                    .Hour = sourceList.Item(lpCount).OnTime.Hour
                    .Minute = sourceList.Item(lpCount).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(lpCount).OffTime.Enable
                    .GmtDirection = sourceList.Item(lpCount).OffTime.GmtDirection
                    .Hour = sourceList.Item(lpCount).OffTime.Hour
                    .Minute = sourceList.Item(lpCount).OffTime.Minute
                End With

            End With
            dest.Add(objWeeklyTimerSetting)
        Next

        Return dest
    End Function

    ''' <summary>
    ''' Convert ValueLunch Time Source-objectFrom 41-To 421
    ''' </summary>
    ''' <param name="source">source-object</param>
    ''' <param name="dest">dest-object. if null will create new .</param>
    ''' <returns>filled dest-object.</returns>
    Public Shared Shadows Function ConvertLunchTime( _
      ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
      ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The same create-if-Nothing rule as in ConvertItem applies here, and the returned object
        ' and dest are the same instance.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            .IsEnable = source.IsEnable

            ' Hour and Minute are copied together with their GMT direction, unchanged, so no time
            ' zone shift happens during conversion.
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
    ''' Convert ValueOver Time Source-objectFrom 41-To 421
    ''' </summary>
    ''' <param name="source">source-object</param>
    ''' <param name="dest">dest-object. if null will create new .</param>
    ''' <returns>filled dest-object.</returns>
    Public Shared Shadows Function ConvertOverTime( _
    ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, _
    ByRef dest As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' The password is carried over verbatim together with its enable flags.
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
