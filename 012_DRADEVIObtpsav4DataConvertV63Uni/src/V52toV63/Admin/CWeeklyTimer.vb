' Converts a V52 weekly-timer admin setting into its V63 form by copying fields one by one.
' ConvertItem is the entry point: it copies the enable flag and the two permission flags itself.
' It hands the schedule list, the lunch-time block and the overtime block to ConvertList,
' ConvertLunchTime and ConvertOverTime. ConvertItem, ConvertLunchTime and ConvertOverTime take
' their target ByRef, create it only when it is Nothing, and otherwise overwrite fields on the
' object the caller passed, so the caller's variable and the return value point to the same
' object.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminSetting.Permanent

Namespace V52toV63.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A caller passing Nothing gets the new object back through the ByRef as well as the
            ' return value; an existing dest keeps any fields this method does not set.
            If dest Is Nothing Then dest = New DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                ' An empty source list gets a fresh empty collection without calling ConvertList;
                ' in both branches any list already on dest is replaced, not merged.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The sub-object already held by dest is passed as the target, so it is filled in
                ' place, or created when it is Nothing.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)
                ' Permission is not created here, so dest.Permission must already be non-Nothing;
                ' only the fax and PC print flags are copied.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            Return dest

        End Function


        ''' <summary>
        ''' WeeklyTimerSettingList変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>変換したdestList</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As Parameter.CWeeklyTimerSettingCollection
            ' Each V52 entry becomes a new V63 CWeeklyTimerSetting in the same order, so a source
            ' of three entries yields result indices 0 to 2.
            Dim i As Integer = 0
            Dim destList As Parameter.CWeeklyTimerSettingCollection = Nothing
            Dim destItem As Parameter.CWeeklyTimerSetting = Nothing
            destList = New Parameter.CWeeklyTimerSettingCollection
            ' With Count 0 the loop body never runs and an empty collection is returned;
            ' sourceList itself must not be Nothing.
            For i = 0 To sourceList.Count - 1
                destItem = New Parameter.CWeeklyTimerSetting
                With destItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    .Week = sourceList.Item(i).Week
                    ' OnTime and OffTime are filled on sub-objects the new setting already holds;
                    ' the same four fields, GMT direction included, are copied for each.
                    With .OnTime
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                ' 配列に詰める
                destList.Add(destItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' LunchTime変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換した設定が入る(Nothingの場合は生成して呼び出し元に返す)</param>
        ''' <returns>変換したDataObject</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As Parameter.CLunchTime) As Parameter.CLunchTime

            ' Same create-or-fill pattern as ConvertItem; source, source.OnTime and source.OffTime
            ' must all be non-Nothing.
            If dest Is Nothing Then dest = New Parameter.CLunchTime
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
        ''' OverTime変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換した設定が入る(Nothingの場合は生成して呼び出し元に返す)</param>
        ''' <returns>変換したDataObject</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As Parameter.COverTime) As Parameter.COverTime

            ' The password and its enable flag are copied unchanged, with no check between them.
            If dest Is Nothing Then dest = New Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest

        End Function
    End Class
End Namespace
