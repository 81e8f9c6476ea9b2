' Converts the V322 weekly power timer to V74. ConvertItem copies the enable flag, replaces the
' weekly schedule with a list built by ConvertList, fills lunch and overtime through their own
' helpers, and copies the print permissions. The helpers follow the same pattern as ConvertItem: a
' dest of Nothing is created, otherwise it is updated in place.
Namespace V322toV74.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' The schedule list on dest is always replaced, never merged. An empty source
                ' gives a new empty collection; otherwise each day's setting is rebuilt.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The existing LunchTime and OverTime objects are passed in and the results
                ' assigned back. An absent one is therefore created, and a present one is
                ' overwritten field by field.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'V74でのパラメータ追加項目
                With .Permission
                    'V23対応
                    'FAX印刷禁止→FAX印刷PASS指定
                    .FaxPrint = source.Permission.FaxPrint
                    ' Permission is written through without creating it, so dest must already hold
                    ' a Permission object.
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Builds one new V74 setting per source item by index, keeping source order. For each day
        ''' the enable flag, week value, and on and off times are copied, including each time's GMT
        ''' direction.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim TempList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To source.Count - 1
                Dim RetList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With RetList
                    .IsEnable = source.Item(i).IsEnable
                    .Week = source.Item(i).Week
                    With .OnTime
                        .Enable = source.Item(i).OnTime.Enable
                        .GmtDirection = source.Item(i).OnTime.GmtDirection
                        .Hour = source.Item(i).OnTime.Hour
                        .Minute = source.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(i).OffTime.Enable
                        .GmtDirection = source.Item(i).OffTime.GmtDirection
                        .Hour = source.Item(i).OffTime.Hour
                        .Minute = source.Item(i).OffTime.Minute
                    End With
                    TempList.Add(RetList)
                End With
            Next
            Return TempList
        End Function

        ''' <summary>
        ''' Copies the lunch-break enable flag and both boundary times, including each time's Enable
        ''' and GmtDirection. OnTime and OffTime on dest must already exist because they are written
        ''' through.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
                                            ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                        ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' Copies the overtime enable flag, the password and the password-enable flag unchanged;
        ''' other properties of an existing dest are kept.
        ''' </summary>
        Public Shared Function ConvertOverTime( _
                                        ByVal source As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                        ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime _
                                        ) As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With
            Return dest

        End Function
    End Class
End Namespace
