' Converts a v51 weekly timer admin setting into its v34 counterpart by copying field values one
' to one. ConvertItem is the entry point. It fills the target object, builds the per-day setting
' list through ConvertList, and hands the lunch time and overtime parts to ConvertLunchTime and
' ConvertOverTime. Each Convert method that takes a destination ByRef creates it when it is
' Nothing, writes into it and also returns it, so a caller may pass Nothing and use the result. No
' value is transformed on the way, and every copied field keeps its v51 value.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent

Namespace v51toV34.Admin
    ''' =============================================================================
    ''' <summary>
    '''     weeklytimer converter </summary>
    ''' 	<remarks>    </remarks>
    ''' =============================================================================
    Public Class CWeeklyTimer
        ''' =============================================================================
        ''' <summary>
        '''     convert a weeklytimer item from v51 to v34 </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CWeeklyTimer</returns>
        ''' <remarks></remarks>
        ''' =============================================================================
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing is allowed; the new object is stored back through the ByRef
            ' parameter, so the caller's variable and the return value refer to the same instance.
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            With dest
                .IsEnable = source.IsEnable
                ' Either branch assigns a fresh collection, so any list already on dest is
                ' discarded; with zero source items the result is an empty collection, which is
                ' also what ConvertList would return.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime object is handed in as the destination, so it is filled
                ' in place when present and replaced by a new one only when it is Nothing;
                ' OverTime below follows the same rule.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Only FaxPrint and PcPrint are carried over, and both dest.Permission and
                ' source.Permission must be non-Nothing here or the assignment throws.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' =============================================================================
        ''' <summary>
        '''     convert weekly setting list from v51 to v34 </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        ''' =============================================================================
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds a new v34 collection item by item, keeping the source order: three source
            ' entries run cnt from 0 to 2 and give three entries in the result, while an empty
            ' source runs the loop zero times and returns an empty collection.
            Dim destList As New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim item As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim cnt As Integer = 0

            For cnt = 0 To sourceList.Count - 1
                item = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With item
                    .IsEnable = sourceList.Item(cnt).IsEnable
                    .Week = sourceList.Item(cnt).Week
                    ' The time fields are written into the new item's own OnTime and OffTime
                    ' objects rather than replacing them, so each source item must have OnTime and
                    ' OffTime set.
                    With .OnTime
                        .Enable = sourceList.Item(cnt).OnTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OnTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OnTime.Hour
                        .Minute = sourceList.Item(cnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList.Item(cnt).OffTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OffTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OffTime.Hour
                        .Minute = sourceList.Item(cnt).OffTime.Minute
                    End With

                End With
                destList.Add(item)
            Next cnt
            Return destList
        End Function

        ''' =============================================================================
        ''' <summary>
        '''    convert a lunch time item from v51 to v34 </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>CLunchTime</returns>
        ''' <remarks></remarks>
        ''' =============================================================================
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same create-if-Nothing rule as ConvertItem; the enable flag plus the on and
            ' off times, each with enable, GMT direction, hour and minute, are copied unchanged.
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime()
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

        ''' =============================================================================
        ''' <summary>
        '''   convert a overtime setting item from v51 to v34 </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns>COverTime</returns>
        ''' <remarks></remarks>
        ''' =============================================================================
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Copies the enable flag, the password and the password-enable flag exactly as they
            ' are, with nothing validated or re-encoded.
            If dest Is Nothing Then
                dest = New DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime()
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
