' Copies V70 weekly timer settings into their V30 counterparts field by field. ConvertItem is the
' entry point: it creates the destination if needed, replaces its weekly schedule list through
' ConvertList, and updates lunch time and overtime through ConvertLunchTime and ConvertOverTime.
' Those two helpers fill the destination's existing sub-objects in place. Each helper creates its
' own destination when given Nothing and returns it.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common

Namespace V70toV30.Admin
    ''' <summary>
    ''' 週間タイマー設定　相互変換　クラス 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間タイマー設定　コピー
        ''' </summary>
        ''' <param name="source">コピー元週間タイマー設定</param>
        ''' <param name="dest">コピー先週間タイマー設定</param>
        ''' <returns>コピー先週間タイマー設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Because dest is ByRef, a Nothing passed by the caller is replaced by this new object
            ' in the caller's variable as well.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            With dest
                .IsEnable = source.IsEnable

                ' The schedule list is replaced in both branches, so any entries already in dest
                ' are dropped, and an empty source gives a new empty collection.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing LunchTime and OverTime objects of dest are passed ByRef, so they
                ' are updated in place or created when Nothing, and the returned object is
                ' assigned back.
                .LunchTime = CWeeklyTimer.ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = CWeeklyTimer.ConvertOverTime(source.OverTime, .OverTime)

                ' From the permission settings, only FaxPrint and PcPrint are carried over.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 週間タイマー設定コレクション　コピー
        ''' </summary>
        ''' <param name="sourceList">コピー元週間タイマー設定コレクション</param>
        ''' <returns>コピー先週間タイマー設定コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim intCnt As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim abstObject As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting = Nothing

            ' One new V30 entry is built for each source entry, in index order. For example, a
            ' source with 3 entries gives a 3-entry list whose objects are not shared with the
            ' source.
            For intCnt = 0 To sourceList.Count - 1
                abstObject = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With abstObject
                    .IsEnable = sourceList(intCnt).IsEnable
                    .Week = sourceList(intCnt).Week

                    ' The on and off times copy the same four fields, so a field added to one
                    ' block usually needs adding to the other.
                    With .OnTime
                        .Enable = sourceList(intCnt).OnTime.Enable
                        .GmtDirection = sourceList(intCnt).OnTime.GmtDirection
                        .Hour = sourceList(intCnt).OnTime.Hour
                        .Minute = sourceList(intCnt).OnTime.Minute
                    End With

                    With .OffTime
                        .Enable = sourceList(intCnt).OffTime.Enable
                        .GmtDirection = sourceList(intCnt).OffTime.GmtDirection
                        .Hour = sourceList(intCnt).OffTime.Hour
                        .Minute = sourceList(intCnt).OffTime.Minute
                    End With

                End With

                destList.Add(abstObject)
                ' Clearing the local variable only ends its use here, and the object already added
                ' to destList stays in the list.
                abstObject = Nothing
            Next

            Return destList
        End Function

        ''' <summary>
        ''' ランチタイム設定　コピー
        ''' </summary>
        ''' <param name="source">コピー元ランチタイム設定</param>
        ''' <param name="dest">コピー先ランチタイム設定</param>
        ''' <returns>コピー先ランチタイム設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' When dest already exists, its IsEnable and both time blocks are overwritten in
            ' place. This is how ConvertItem keeps the destination's own LunchTime object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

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
        ''' 残業モード設定　コピー
        ''' </summary>
        ''' <param name="source">コピー元残業モード設定</param>
        ''' <param name="dest">コピー先残業モード設定</param>
        ''' <returns>コピー先残業モード設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Copies the overtime flag, the password and the password-enable flag. As with lunch
            ' time, an existing dest is filled in place rather than replaced.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function

    End Class

End Namespace
