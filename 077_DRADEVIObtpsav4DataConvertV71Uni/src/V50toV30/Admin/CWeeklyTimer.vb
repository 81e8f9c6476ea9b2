' Copies weekly timer settings from V50 to V30. ConvertItem fills dest, creating it only when
' Nothing. It copies the enable flag, replaces the schedule list with the one from ConvertList,
' updates the lunch and overtime settings through their helpers, and copies the two print
' permissions. ConvertList builds a new collection on every call. For each entry it copies the
' enable flag, the week, and the on and off times (enable, GMT direction, hour and minute). The
' lunch and overtime helpers write into the sub-objects that dest already holds, and create new
' ones only when those are Nothing.
Namespace V50toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        '''   Convert the weekly timer setting
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a newly created object also reaches the caller's variable.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer()

            With dest
                .IsEnable = source.IsEnable
                ' The list is replaced rather than appended, so entries already in dest are
                ' dropped. With zero source entries, both branches end with an empty new
                ' collection, because ConvertList's loop would not run either.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current LunchTime object is passed as the destination, so it is filled in
                ' place and only replaced if it is Nothing. Assigning the result back keeps the
                ' property pointing at the filled object.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' Overtime follows the same in-place pattern as lunch time.
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only FaxPrint and PcPrint are written, into the Permission object that dest
                ' already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        '''   Convert the weekly timer setting list
        ''' </summary>
        ''' <param name = "sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0
            ' A fresh collection is made on every call, so the result never shares a list with the
            ' source or with an earlier destination.
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            For intCount = 0 To sourceList.Count - 1
                ' Each entry gets its own new setting. The With .OnTime and With .OffTime blocks
                ' below write into the time objects this setting already holds, and do not assign
                ' new ones.
                Dim setting As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                setting.IsEnable = sourceList(intCount).IsEnable
                setting.Week = sourceList(intCount).Week
                With setting
                    With .OnTime
                        .Enable = sourceList(intCount).OnTime.Enable
                        ' Direction, hour and minute are copied as they are, with no range check
                        ' or adjustment; an on time of 7:30, for example, stays Hour 7 and Minute
                        ' 30.
                        .GmtDirection = sourceList(intCount).OnTime.GmtDirection
                        .Hour = sourceList(intCount).OnTime.Hour
                        .Minute = sourceList(intCount).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(intCount).OffTime.Enable
                        .GmtDirection = sourceList(intCount).OffTime.GmtDirection
                        .Hour = sourceList(intCount).OffTime.Hour
                        .Minute = sourceList(intCount).OffTime.Minute
                    End With
                End With
                ' Entries are added in source order, so the index of each setting matches the
                ' index in the source list.
                destList.Add(setting)
            Next
            Return destList
        End Function

        ''' <summary>
        '''   Convert the lunch time setting
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' A Nothing destination gets a new object, which also reaches the caller through
            ' ByRef; otherwise the existing on and off time objects are overwritten field by
            ' field.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()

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
        '''   Convert the over time setting
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()

            With dest
                .IsEnable = source.IsEnable
                ' The password and its enable flag are copied exactly as they are, without any
                ' change.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
