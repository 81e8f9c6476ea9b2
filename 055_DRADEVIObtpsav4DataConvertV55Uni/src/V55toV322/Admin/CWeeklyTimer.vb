' Copies a weekly timer admin setting from the V55 object model into the V322 one. ConvertItem is
' the entry point: it copies the enable flag and the print permissions itself. It hands the day
' list, lunch time and overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The
' three single-object converters share one pattern: they fill the destination they are given and
' create it only when it is Nothing, so callers may pass either Nothing or an existing object.
Namespace V55toV322.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' The result is returned and also written back through the ByRef dest, so passing Nothing
    ''' gives the caller a new object both ways. The timer list is always replaced and never merged:
    ''' an empty source list gives a new empty collection, and any other list gives a new collection
    ''' from ConvertList.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

        If dest Is Nothing Then
            dest = New DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The lunch-time and overtime children already on dest are passed in so they are
            ' filled in place; a new child is built only when that property is Nothing.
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
    ''' Builds a new collection with one V322 setting per source entry, in source order; for
    ''' example, three source entries give three items at indexes 0 to 2. On and off times are
    ''' copied field by field, including the GMT direction, with no change to the hour or minute
    ''' values.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Int32 = 0
        Dim dest As New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim destItem As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        For i = 0 To sourceList.Count - 1
            destItem = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With destItem
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With

            dest.Add(destItem)

        Next

        Return dest


    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then
            dest = New DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the password exactly as given, together with its two enable flags, and does no
    ''' checking of its own.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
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
