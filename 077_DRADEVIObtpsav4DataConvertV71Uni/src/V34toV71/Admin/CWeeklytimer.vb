' Converts the V34 weekly timer setting to V71 form. ConvertItem copies the top-level switch and
' the print permissions. It hands the per-day list to ConvertList and the lunch-time and over-time
' parts to ConvertLunchTime and ConvertOverTime. Each of these ConvertItem-style methods creates
' dest when it is Nothing, otherwise updates the given object, and returns it. ConvertList always
' builds a new collection.
Namespace V34toV71.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' ウィークリータイマーを変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable
                ' Both branches replace dest's list with a new collection, so entries already in
                ' dest are dropped. The empty case creates the empty collection directly instead
                ' of going through ConvertList.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' dest's existing nested objects are passed ByRef, so they are reused when present
                ' and created when Nothing, and the returned object is assigned back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest must already have one.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return (dest)
        End Function

        ''' <summary>
        ''' ウィークリータイマー設定リストを変換する
        ''' </summary>
        ''' <param name="source">変換元のウィークリータイマー設定</param>
        ''' <returns>変換先のウィークリータイマー設定</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
                                    DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0
            Dim destSettingList As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Builds one new V71 setting per source entry in index order, so the count and order
            ' of entries match the source. Week, Hour, Minute and GmtDirection are copied with no
            ' range check.
            For intIndex = 0 To source.Count - 1
                Dim destSetting As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With destSetting
                    .IsEnable = source.Item(intIndex).IsEnable
                    .Week = source.Item(intIndex).Week
                    With .OnTime
                        .Enable = source.Item(intIndex).OnTime.Enable
                        .GmtDirection = source.Item(intIndex).OnTime.GmtDirection
                        .Hour = source.Item(intIndex).OnTime.Hour
                        .Minute = source.Item(intIndex).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(intIndex).OffTime.Enable
                        .GmtDirection = source.Item(intIndex).OffTime.GmtDirection
                        .Hour = source.Item(intIndex).OffTime.Hour
                        .Minute = source.Item(intIndex).OffTime.Minute
                    End With
                End With
                destSettingList.Add(destSetting)
            Next
            Return (destSettingList)
        End Function

        ''' <summary>
        ''' No Printを変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Only dest itself is created here, so dest's OnTime and OffTime must already exist.
            ' The time fields are copied one by one, the same way as for each weekly entry.
            If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
            Return (dest)
        End Function

        ''' <summary>
        ''' Over Timeを変換する
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換先情報</param>
        ''' <returns>変換先情報</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                ' The password is copied as it stands, with no conversion.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return (dest)
        End Function
    End Class
End Namespace
