' Converts the weekly timer admin settings from the V31 data objects to the V53 ones by copying
' each field as is. ConvertItem is the entry point: it fills or creates the destination and hands
' the schedule list to ConvertList, the lunch break to ConvertLunchTime and the overtime block to
' ConvertOverTime. It copies the print permissions itself. Each item converter takes its
' destination ByRef, so a caller that passes Nothing gets the new object both in its variable and
' as the return value.
Namespace V31toV53.Admin

    ''' <summary>週間タイマー設定変換クラス</summary>
    Public Class CWeeklyTimer
        ''' <summary>アイテム変換</summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, the instance created here replaces the caller's Nothing and
            ' is also returned.
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest

                .IsEnable = source.IsEnable

                '週間タイマー設定
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gets a fresh empty collection instead of a call to
                    ' ConvertList, so the destination never shares the source's collection.
                    .WeeklyTimerSettingList = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '昼休み設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                '残業設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is not created here, so dest must already hold a Permission object;
                ' only the fax and PC print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest
        End Function

        ''' <summary>週間タイマー設定リスト変換</summary>
        ''' <param name="sourceList">変換元アイテムリスト</param>
        ''' <returns>変換先アイテムリスト</returns>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim i As Integer = 0
            Dim _CWeeklyTimerList As New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim _CWeeklyTimerSetting As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Builds a new V53 setting for each source entry and keeps the source order; with zero
            ' entries the loop does not run and an empty collection is returned.
            For i = 0 To sourceList.Count - 1

                _CWeeklyTimerSetting = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting


                With _CWeeklyTimerSetting

                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week

                    ' OnTime and OffTime are written in place, so a new setting must already carry
                    ' both objects; the week value and GMT direction pass through unchanged.
                    With .OnTime
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With

                End With

                _CWeeklyTimerList.Add(_CWeeklyTimerSetting)

            Next

            Return _CWeeklyTimerList
        End Function

        ''' <summary>昼休み設定変換</summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

            With dest
                .IsEnable = source.IsEnable

                ' Lunch time has the same enable flag and on/off time shape as a weekly entry, so
                ' the same four time fields are copied for each end.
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

        ''' <summary>残業設定変換</summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換後アイテム</returns>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied verbatim, together with the flag that says whether it is
                ' in force.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class
End Namespace
