' Converts the weekly power timer admin setting from the V51 data model to the V54 one, field by
' field. ConvertItem copies the enable flag, builds the per-day schedule list through ConvertList,
' and passes the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. Each of these
' helpers fills the destination it is given, or creates one when handed Nothing, and returns it.
' No value is transformed; only the object graph is rebuilt in the V54 types.
Namespace V51toV54.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Fills dest in place, or creates it when Nothing, and returns it; because dest is ByRef,
        ''' the caller's variable ends up pointing at the returned object. The weekly list is always
        ''' replaced with a new collection, while LunchTime, OverTime and Permission reuse the child
        ''' objects dest already has.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer
            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' An empty source list yields a fresh empty V54 collection without entering
                ' ConvertList; the result equals what ConvertList would build.
                If (source.WeeklyTimerSettingList.Count = 0) Then
                    .WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing .LunchTime lets the helper overwrite the object dest already holds; the
                ' returned reference is stored back either way.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the fax and PC print flags are copied, and they are written into dest's
                ' existing Permission object.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds a new V54 collection with one new setting per source entry, in the same index
        ''' order, so source entry 3 becomes result entry 3. The source list is only read.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim jlistIndex As Integer = 0
            Dim destList As New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For jlistIndex = 0 To sourceList.Count - 1 Step 1
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With dest
                    .IsEnable = sourceList.Item(jlistIndex).IsEnable
                    .Week = sourceList.Item(jlistIndex).Week

                    With .OnTime
                        .Enable = sourceList.Item(jlistIndex).OnTime.Enable
                        .GmtDirection = sourceList.Item(jlistIndex).OnTime.GmtDirection
                        .Hour = sourceList.Item(jlistIndex).OnTime.Hour
                        .Minute = sourceList.Item(jlistIndex).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(jlistIndex).OffTime.Enable
                        .GmtDirection = sourceList.Item(jlistIndex).OffTime.GmtDirection
                        .Hour = sourceList.Item(jlistIndex).OffTime.Hour
                        .Minute = sourceList.Item(jlistIndex).OffTime.Minute
                    End With

                End With
                destList.Add(dest)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Follows the same fill-or-create pattern as ConvertItem; OnTime and OffTime enable, GMT
        ''' direction, hour and minute are copied without range checks.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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
        ''' Copies the overtime enable flag, the password and its enable switch unchanged.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime
            If (dest Is Nothing) Then
                dest = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime()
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
