' Converts weekly timer settings (enable flag, per-entry on and off times, lunch time, overtime
' and print permissions) from the v66 data model to the v612 model by copying each field across.
' ConvertItem is the entry point: it fills dest, builds the per-entry list through ConvertList,
' and hands the lunch-time and overtime parts to ConvertLunchTime and ConvertOverTime. Each method
' that takes a ByRef dest reuses an existing target object or creates one when given Nothing, so
' callers may pass Nothing.
Imports v66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports v612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V66toV612.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As v66.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v612.Device.AdminSetting.Permanent.CWeeklyTimer) As v612.Device.AdminSetting.Permanent.CWeeklyTimer

        ' dest is ByRef, so a newly created object is seen by the caller's variable as well as
        ' returned.
        If dest Is Nothing Then dest = New v612.Device.AdminSetting.Permanent.CWeeklyTimer

        With dest

            .IsEnable = source.IsEnable

            ' An empty source list gets a fresh empty v612 collection; otherwise ConvertList
            ' builds a new one, so dest never keeps entries from an earlier list.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New v612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' The current LunchTime and OverTime of dest are passed in, so existing sub-objects
            ' are filled in place and only missing ones are created.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' The print permissions are written into the Permission object dest already holds;
            ' only these two flags are carried over.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest

    End Function


    ''' <summary>
    ''' Creates one new v612 setting per source entry and adds them in source order, so entry i of
    ''' the result comes from entry i of the source. An empty source gives an empty result because
    ''' the loop runs 0 To -1 and never executes.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v66.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As System.Int32 = 0
        Dim Item As v612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing
        Dim resultList As New v612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

        For i = 0 To sourceList.Count - 1
            Item = New v612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With Item
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                ' OnTime and OffTime are copied field by field, and the values pass through
                ' unchanged.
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
            resultList.Add(Item)
        Next

        Return resultList

    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertItem: fills dest, creating it when Nothing, then copies
    ''' the enable flag and both times field by field.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v66.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v612.Device.AdminSetting.Permanent.Parameter.CLunchTime

        If dest Is Nothing Then dest = New v612.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
    ''' Copies the overtime enable flag, password and password-enable flag unchanged into dest,
    ''' creating dest when Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v66.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v612.Device.AdminSetting.Permanent.Parameter.COverTime) As v612.Device.AdminSetting.Permanent.Parameter.COverTime

        If dest Is Nothing Then dest = New v612.Device.AdminSetting.Permanent.Parameter.COverTime

        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest

    End Function

End Class
End Namespace
