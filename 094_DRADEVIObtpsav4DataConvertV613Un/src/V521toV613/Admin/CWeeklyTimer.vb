' Converts a V521 weekly-timer admin setting into its V613 form by copying values field by field.
' ConvertItem is the entry point. It fills a V613 timer that the caller supplies or that it
' creates, and hands the schedule list to ConvertList. The lunch-break and overtime parts go to
' ConvertLunchTime and ConvertOverTime, and ConvertItem copies the print permissions itself. Each
' helper with a ByRef dest creates the target only when it is Nothing and otherwise overwrites the
' object it was given, so the caller's variable ends up referencing the filled result.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent

Namespace V521toV613.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' 操作する曜日の終表現を変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>返還後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a timer created here is also written back to the caller's
            ' variable, and that same object is returned at the end.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CWeeklyTimer = dest

            With destItem
                .IsEnable = source.IsEnable

                ' The source list is read without a null check, so it must exist. An empty source
                ' gives a fresh empty V613 collection, and in both branches the destination's
                ' earlier list is replaced, never merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' destItem.LunchTime is passed ByRef, so a Nothing lunch-time setting on the
                ' destination is replaced by a new one before the result is assigned back;
                ' OverTime on the next line works the same way.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, destItem.LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, destItem.OverTime)

                ' Only FaxPrint and PcPrint are copied, into the Permission object the destination
                ' already holds, so that object must exist.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 操作する週リスト編集
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim count As Integer = 0

            ' A new collection is always built from new V613 items holding copied values, never
            ' from the source items themselves. For example, a source with three entries runs
            ' indices 0 to 2 and yields three entries in the same order, while an empty source
            ' returns an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For count = 0 To sourceList.Count - 1
                Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                destItem.IsEnable = sourceList.Item(count).IsEnable
                destItem.Week = sourceList.Item(count).Week

                With destItem
                    ' OnTime and OffTime are filled in place on the freshly constructed setting,
                    ' so the V613 constructor must supply them; Enable, GmtDirection, Hour and
                    ' Minute pass through with no range check.
                    With .OnTime
                        .Enable = sourceList(count).OnTime.Enable
                        .GmtDirection = sourceList(count).OnTime.GmtDirection
                        .Hour = sourceList(count).OnTime.Hour
                        .Minute = sourceList(count).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(count).OffTime.Enable
                        .GmtDirection = sourceList(count).OffTime.GmtDirection
                        .Hour = sourceList(count).OffTime.Hour
                        .Minute = sourceList(count).OffTime.Minute
                    End With
                End With

                destList.Add(destItem)
            Next

            Return destList

        End Function


        ''' <summary>
        ''' 昼休み設定を変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>返還後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' A Nothing dest is replaced by a new CLunchTime that the caller also receives;
            ' otherwise the existing object is overwritten.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.CLunchTime = dest

            With destItem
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
        ''' 残業設定を変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>返還後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Only the enable flag, the password and the password-enable flag are copied,
            ' unchanged; any other value on a reused dest is left as it was.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter.COverTime = dest
            With destItem
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
