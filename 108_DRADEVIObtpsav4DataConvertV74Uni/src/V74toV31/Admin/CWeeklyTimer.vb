' Copies a weekly on/off timer configuration from the V74 data model into the V31 model, field by
' field. ConvertItem is the entry point. It fills an existing V31 timer or creates one, and
' rebuilds the per-day schedule list through ConvertList. It then passes the lunch-time and
' overtime sub-objects to ConvertLunchTime and ConvertOverTime, which reuse the V31 sub-object
' already present or create one when it is missing. No state is kept between calls.
Namespace V74toV31.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Fills dest when one is supplied, otherwise creates it. Because dest is ByRef, a caller that
    ''' passes a Nothing variable gets the new object back in that variable as well as in the return
    ''' value. The Permission sub-object of dest is written without a null check, so the V31 timer
    ''' must already hold one.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                        ByRef dest As V3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As V3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New V3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        With dest
            .IsEnable = source.IsEnable
            ' An empty source list yields a fresh empty V31 collection without calling
            ' ConvertList. In both branches any list already on dest is replaced, not merged.
            If source.WeeklyTimerSettingList.Count = 0 Then
                .WeeklyTimerSettingList = New V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If
            ' Passing the current .LunchTime lets ConvertLunchTime reuse the existing V31 object.
            ' The result is assigned back, so a newly created object is kept.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return (dest)

    End Function
    ''' <summary>
    ''' Builds a new V31 collection with one setting per source entry, in source order; for example,
    ''' three source days give three V31 entries at indices 0 to 2. Week and the Enable,
    ''' GmtDirection, Hour and Minute values of both times are copied unchanged, with no range
    ''' checks. The OnTime and OffTime of each new setting are written directly, so the V31 setting
    ''' must create them itself.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim idx As Integer = 0
        Dim List As New V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        For idx = 0 To sourceList.Count - 1
            Dim result As New V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            result.IsEnable = sourceList(idx).IsEnable
            result.Week = sourceList(idx).Week
            With result
                With .OnTime
                    .Enable = sourceList(idx).OnTime.Enable
                    .GmtDirection = sourceList(idx).OnTime.GmtDirection
                    .Hour = sourceList(idx).OnTime.Hour
                    .Minute = sourceList(idx).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(idx).OffTime.Enable
                    .GmtDirection = sourceList(idx).OffTime.GmtDirection
                    .Hour = sourceList(idx).OffTime.Hour
                    .Minute = sourceList(idx).OffTime.Minute
                End With
            End With
            List.Add(result)
        Next
        Return List
    End Function
    ''' <summary>
    ''' Uses the same create-if-missing pattern as ConvertItem and copies the enable flag and both
    ''' time points unchanged.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                        ByRef dest As V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If dest Is Nothing Then
            dest = New V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' Copies the password and its enable flag exactly as given, with no transformation.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
        If dest Is Nothing Then
            dest = New V3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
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
