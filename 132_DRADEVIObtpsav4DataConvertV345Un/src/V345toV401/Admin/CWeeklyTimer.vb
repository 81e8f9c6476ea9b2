' Converts a V345 weekly timer setting into its V401 counterpart, field by field. ConvertItem is
' the entry point. It fills or creates the destination, rebuilds the day list through ConvertList,
' and hands the lunch-time and over-time children to ConvertLunchTime and ConvertOverTime. Each of
' those fills an existing child in place, or creates one when it is Nothing. The source objects
' are only read. The list and its entries are always new V401 objects, while the top-level object
' and its lunch-time and over-time children are reused when the caller supplies them.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V345toV401.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' コピー(1項目コピー)
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns></returns>
        ''' <remarks>コピー先がNULLなら新規オブジェクトを作成して返す。</remarks>
        Public Shared Function ConvertItem(ByVal source As V34.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V40.Device.AdminSetting.Permanent.CWeeklyTimer) As V40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a newly created object reaches the caller through the
            ' argument as well as through the return value.
            If dest Is Nothing Then
                dest = New V40.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' リスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The destination's current child is passed in, so it is reused and overwritten in
                ' place; when it is Nothing a new one is built, and the returned object is stored
                ' back on dest.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only the two print permissions are copied, into the Permission object dest
                ' already holds, which is not replaced.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            Return dest
        End Function

        ''' <summary>
        ''' テーブル変換
        ''' </summary>
        ''' <param name="sourceList">ソーステーブル</param>
        ''' <returns></returns>
        ''' <remarks>新規テーブルを返す</remarks>
        Public Shared Function ConvertList(ByVal sourceList As V34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            '件数分ループ処理
            Dim index As Integer = 0
            ' The result is always a new collection with one entry per source item, in the same
            ' order; with zero items the loop does not run and the empty collection is returned.
            Dim list As New V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Dim weeklyTimer As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            For index = 0 To (sourceList.Count - 1)
                ' Each entry is a new object, so no V401 entry shares state with the source or
                ' with an earlier destination list.
                weeklyTimer = New V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With weeklyTimer
                    .IsEnable = sourceList(index).IsEnable
                    .Week = sourceList(index).Week
                    ' Times are written into the OnTime and OffTime objects the new entry already
                    ' holds, not into newly created ones, so the entry must come with both.
                    With .OnTime
                        .Enable = sourceList(index).OnTime.Enable
                        .GmtDirection = sourceList(index).OnTime.GmtDirection
                        .Hour = sourceList(index).OnTime.Hour
                        .Minute = sourceList(index).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(index).OffTime.Enable
                        .GmtDirection = sourceList(index).OffTime.GmtDirection
                        .Hour = sourceList(index).OffTime.Hour
                        .Minute = sourceList(index).OffTime.Minute
                    End With
                End With
                list.Add(weeklyTimer)
            Next
            Return list
        End Function

        ''' <summary>
        ''' 昼休み
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V34.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same reuse rule as ConvertItem: an existing dest keeps its identity, and only the
            ' fields below are overwritten.
            If dest Is Nothing Then
                dest = New V40.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            With dest
                .IsEnable = source.IsEnable
                ' The on and off times each copy their enable flag, GMT direction, hour and minute
                ' unchanged, with no range check or conversion.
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
        ''' 休日設定
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V34.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V40.Device.AdminSetting.Permanent.Parameter.COverTime) As V40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Only the enable flag, password and password-enable flag are copied; any other state
            ' on an existing dest is left as it was.
            If dest Is Nothing Then
                dest = New V40.Device.AdminSetting.Permanent.Parameter.COverTime()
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
