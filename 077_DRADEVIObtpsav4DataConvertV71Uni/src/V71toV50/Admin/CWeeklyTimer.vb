' Converts V71 weekly timer settings into V50 form. ConvertItem is the entry point: it copies the
' enable flag and builds the per-day list through ConvertList. It then fills the lunch-time and
' overtime parts through ConvertLunchTime and ConvertOverTime, each of which reuses the part dest
' already holds or creates one. Nested time and permission groups are written in place and never
' created here, so they must already exist on the objects being filled.
Namespace V71toV50.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' Copies a V71 weekly timer into V50 form. When dest is Nothing a new instance is created and
    ''' handed back through ByRef, so the caller's variable and the return value are the same
    ''' object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest
            .IsEnable = source.IsEnable
            ' An empty source still gets a new, empty V50 collection, so dest never keeps a
            ' previous day list. With entries present, ConvertList builds a fresh collection.
            If (source.WeeklyTimerSettingList.Count = 0) Then
                .WeeklyTimerSettingList = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Else
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList())
            End If
            ' The existing .LunchTime is passed ByRef and the result is assigned back, so if it
            ' was Nothing the newly created part ends up on dest. The OverTime line below follows
            ' the same pattern.
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            ' Only the two print permissions are copied. Permission itself must already exist on
            ' dest.
            With .Permission
                .FaxPrint = source.Permission.FaxPrint
                .PcPrint = source.Permission.PcPrint
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Builds a new collection with one new V50 setting per source entry, in the same index order.
    ''' For example, three source days give three V50 days at indexes 0 to 2.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                            As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim WeeklyTimerSetting As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim res As New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        For i As Integer = 0 To sourceList.Count - 1
            WeeklyTimerSetting = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With WeeklyTimerSetting
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

                ' OnTime and OffTime are filled on the freshly created setting, so its constructor
                ' must supply them. The four time fields are copied unchanged, with no range check
                ' on hour or minute.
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

            res.Add(WeeklyTimerSetting)
        Next

        Return res
    End Function

    ''' <summary>
    ''' Reuses dest if one is given, otherwise creates one and returns it through ByRef. The enable
    ''' flag and both the on and off times are copied field for field.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        If (dest Is Nothing) Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
    ''' The password is copied as stored in V71, with no re-encoding.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Follows the same reuse-or-create rule as the other converters. The three overtime fields
        ' are copied straight across.
        If (dest Is Nothing) Then
            dest = New DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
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
