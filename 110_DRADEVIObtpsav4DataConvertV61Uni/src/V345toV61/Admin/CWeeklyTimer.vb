' Copies a V345 weekly timer setting into the V61 equivalent field by field, with no value changed
' on the way. ConvertItem is the entry point. It fills the destination timer and rebuilds its
' weekly setting list through ConvertList. It passes the lunch-time and overtime parts to
' ConvertLunchTime and ConvertOverTime, which fill the existing destination parts in place or
' create them when absent. No method checks the source for Nothing, so the source and its nested
' parts must be present.
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV61.Admin
    ''' <summary>
    ''' WeeklyTimerのコンバート
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerに値をコピーする
        ''' </summary>
        ''' <param name="source">比較元データ</param>
        ''' <param name="dest">比較先データ</param>
        ''' <returns>正常時：WeeklyTimer</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V345.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V61.Device.AdminSetting.Permanent.CWeeklyTimer) As V61.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so when it is Nothing the new timer is also stored in the caller's
            ' variable, not only returned.
            If dest Is Nothing Then
                dest = New V61.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                ' The weekly list is always replaced, never merged, so any entries dest already
                ' held are dropped. An empty source yields a new empty V61 collection; otherwise
                ' ConvertList builds one entry per source entry.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The current dest parts are passed in so they are reused and filled when present.
                ' The returned object is assigned back, so a missing part is created here.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission is written in place, not replaced, so dest.Permission must already
                ' exist, including on a timer that was just created above.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingに値をコピーする
        ''' </summary>
        ''' <param name="sourceList">比較元データ</param>
        ''' <returns>正常時：WeeklyTimerSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCount As Integer = 0
            Dim destList As New V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection ' fix forscan bug 3157902 10.02.2012

            ' Entries are copied by index in source order, so a source list of seven entries gives
            ' seven V61 entries in the same order, with Week and the times unchanged.
            For intCount = 0 To sourceList.Count - 1
                Dim entry As New V61.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' OnTime and OffTime are written through the objects the new CWeeklyTimerSetting
                ' already holds, so its constructor must create them.
                With entry
                    .IsEnable = sourceList(intCount).IsEnable
                    .Week = sourceList(intCount).Week

                    ' OnTime,OffTimeの情報を設定
                    With .OnTime
                        .Enable = sourceList(intCount).OnTime.Enable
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
                ' Each entry is a new object, so the V61 list shares no items with the source
                ' list.
                destList.Add(entry) ' fix forscan bug 3157902 10.02.2012
            Next

            Return destList
        End Function

        ''' <summary>
        ''' LunchTimeに値をコピーする
        ''' </summary>
        ''' <param name="source">比較元データ</param>
        ''' <param name="dest">比較先データ</param>
        ''' <returns>正常時：LunchTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V345.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V61.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V61.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As in ConvertItem, a missing dest is created and also written back through the ByRef
            ' parameter.
            If dest Is Nothing Then
                dest = New V61.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' LunchTimeの情報を設定
            With dest
                .IsEnable = source.IsEnable

                ' OnTime and OffTime are filled in place, so a dest that is passed in must already
                ' hold both objects.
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
        ''' OverTimeに値をコピーする
        ''' </summary>
        ''' <param name="source">比較元データ</param>
        ''' <param name="dest">比較先データ</param>
        ''' <returns>正常時：OverTime</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V345.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V61.Device.AdminSetting.Permanent.Parameter.COverTime) As V61.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New V61.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            ' OverTimeの情報を設定
            With dest
                ' The password is copied as it is, with no conversion or check.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class
End Namespace
