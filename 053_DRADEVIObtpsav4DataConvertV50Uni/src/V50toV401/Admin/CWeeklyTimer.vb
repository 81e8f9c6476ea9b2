' Converts the weekly power timer part of a V50 device admin setting into its V401 counterpart.
' ConvertItem is the entry point: it copies the enable flag, rebuilds the schedule list through
' ConvertList, and fills the lunch-time and overtime parts through ConvertLunchTime and
' ConvertOverTime. Each of those two helpers fills a destination object when one is passed in and
' creates one when it is Nothing. All methods are shared and keep no state, and the source objects
' are only read.
Namespace V50toV401.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so a caller who passes Nothing gets the newly created object back both in
        ''' its own variable and as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                '★仕様追加2010/03/17　ver50=>ver4 -----------------------------------------
                .IsEnable = source.IsEnable
                '★----------------------------------------------------------------------------------

                '仕様がデフォルトなので、そのままコピー
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty V50 list yields a fresh empty V401 collection that shares nothing
                    ' with the source; a list with entries is rebuilt item by item through
                    ' ConvertList.
                    .WeeklyTimerSettingList = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The destination's own LunchTime and OverTime are handed in, so existing objects
                ' are filled in place and new ones are created only when those properties are
                ' Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Of the permission block, only the fax print and PC print flags are carried over.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '不具合対応
            Dim cnt As Integer = 0
            dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' A new V401 setting is built for each source entry in source order, so a three-entry
            ' list gives three entries at indexes 0 to 2.
            For cnt = 0 To sourceList.Count - 1
                Dim temp As New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With temp
                    .IsEnable = sourceList(cnt).IsEnable
                    .Week = sourceList(cnt).Week

                    ' On and off times are copied field by field, including the GMT direction,
                    ' with no range check on hour or minute.
                    With .OnTime
                        .Enable = sourceList(cnt).OnTime.Enable
                        .GmtDirection = sourceList(cnt).OnTime.GmtDirection
                        .Hour = sourceList(cnt).OnTime.Hour
                        .Minute = sourceList(cnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(cnt).OffTime.Enable
                        .GmtDirection = sourceList(cnt).OffTime.GmtDirection
                        .Hour = sourceList(cnt).OffTime.Hour
                        .Minute = sourceList(cnt).OffTime.Minute
                    End With
                End With

                dest.Add(temp)
            Next
            ConvertList = dest

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The overtime password and its enable flag are copied verbatim, not transformed.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function

    End Class
End Namespace
