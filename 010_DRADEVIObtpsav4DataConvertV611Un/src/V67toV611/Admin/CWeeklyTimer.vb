' Copies a device's weekly timer settings from the V67 admin data model into the V611 model.
' ConvertItem is the entry point: it fills or creates the destination object, then hands the
' settings list, lunch time and overtime to ConvertList, ConvertLunchTime and ConvertOverTime.
' Each helper copies values field by field and does no validation or range checking. The source
' object and its nested members must not be Nothing, because every helper reads them without
' checks.
Namespace V67toV611.Admin
    '// 2015/10/30 ログ種類追加対応（Ver.5.21）
    Public Class CWeeklyTimer
        '// 2015/10/30 ログ種類追加対応（Ver.5.21）↓
        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a Nothing argument is replaced by a new instance, and the
            ' caller's variable ends up pointing at the same object that is returned.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                'WeeklyTimerSettingList
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' Passing the .LunchTime property ByRef lets Visual Basic write back any instance
                ' the helper creates. The returned value is then assigned to the property again,
                ' so both paths leave the same object in place.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Nothing creates Permission here, so this code relies on dest already holding a
                ' Permission object. Only the FaxPrint and PcPrint flags are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        'WeeklyTimerSettingListを変換元からインスタンスへコピー（リストをインスタンス化）
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim I As Integer = 0
            Dim obj As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim instanceWeeklyTimerSetting As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For I = 0 To sourceList.Count - 1 'Ver.5.55
                ' A new setting object is created for each entry, so no V611 item is shared
                ' between positions or with the source.
                instanceWeeklyTimerSetting = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With instanceWeeklyTimerSetting
                    .IsEnable = sourceList(I).IsEnable
                    .Week = sourceList(I).Week

                    'OnTime
                    With .OnTime
                        ' Hour, Minute and GmtDirection are copied verbatim, so an out-of-range
                        ' time in the V67 data passes through unchanged.
                        .Enable = sourceList(I).OnTime.Enable
                        .GmtDirection = sourceList(I).OnTime.GmtDirection
                        .Hour = sourceList(I).OnTime.Hour
                        .Minute = sourceList(I).OnTime.Minute
                    End With

                    'OffTime
                    With .OffTime
                        .Enable = sourceList(I).OffTime.Enable
                        .GmtDirection = sourceList(I).OffTime.GmtDirection
                        .Hour = sourceList(I).OffTime.Hour
                        .Minute = sourceList(I).OffTime.Minute
                    End With
                End With

                obj.Add(instanceWeeklyTimerSetting)
            Next

            Return obj

        End Function

        'LunchTimeを変換元からインスタンスへコピー
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Follows the same ByRef create-if-Nothing pattern as ConvertItem. It writes into the
            ' OnTime and OffTime objects that dest already holds rather than replacing them.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable

                'OnTime
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'OffTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With

            End With

            Return dest

        End Function

        'OverTimeを変換元からインスタンスへコピー
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV67.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Copies the enable flag, the password and whether the password is enabled. Like the
            ' other helpers, it creates dest only when the caller passed Nothing.
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                'Add 2015/08/20 ログ遷移 --Start
                .IsPasswordEnable = source.IsPasswordEnable
                'Add 2015/08/20 ログ遷移 --End
            End With

            Return dest

        End Function

    End Class 'V611
End Namespace
