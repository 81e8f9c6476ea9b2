' Converts a V65 weekly-timer admin setting into its V72 counterpart by copying values into V72
' objects. ConvertItem is the entry point: it fills or creates the destination, then hands the
' per-day timer list to ConvertList, the lunch-break stop setting to ConvertLunchTime and the
' overtime mode to ConvertOverTime. ConvertItem and the two single-object helpers reuse a
' destination passed ByRef when one is given and create it when it is Nothing. The returned object
' is then the same instance the caller's variable refers to.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent

Namespace V65toV72.Admin
''' <summary>
''' クラス変換　From V65 To V72
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

#Region "0.Convert"

#Region "1.CWeeklyTimer"
    ''' <summary>
    ''' 週間タイマー変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer,
                                       ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) _
                           As DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

        ' A Nothing destination is replaced by a new V72 object, and because dest is ByRef the
        ' caller's variable receives it too; an existing destination keeps any members not written
        ' below.
        If (dest Is Nothing) Then
            dest = New DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        With dest

            '--------------------------------------------------------------------------------
            ' 働く仕様そのままコピー
            .IsEnable = source.IsEnable

            '週間タイマー設定(2015/03/02追加)
            ' 参照は同一にならないようにForループでインスタンスを生成してコピーする
            If source.WeeklyTimerSettingList.Count = 0 Then
                ' An empty source list still yields a new empty collection, replacing whatever
                ' list the destination held before.
                .WeeklyTimerSettingList = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
            Else
                ' ConvertList builds new V72 entries, so later edits to the result do not reach
                ' the V65 list.
                .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
            End If

            '昼休み停止設定(2015/03/02追加)
            .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

            '残業モード設定(2015/03/02追加)
            .OverTime = ConvertOverTime(source.OverTime, .OverTime)

            '同じパラメータだった権限設定
            .Permission.FaxPrint = source.Permission.FaxPrint
            ' Only FaxPrint and PcPrint are taken from the source Permission.
            .Permission.PcPrint = source.Permission.PcPrint
        End With
        ' Returns the same instance that dest now refers to.
        Return dest
    End Function
#End Region

#Region "2.CWeeklyTimerSettingCollection"
    ''' <summary>
    ''' 週間タイマー設定リスト変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' sourceList must not be Nothing, since its Count is read to bound the loop.
        Dim i As Integer = 0
        Dim destList As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Walks the source by index from 0 to Count - 1; for an empty list the body never runs and
        ' an empty collection is returned.
        For i = 0 To sourceList.Count - 1

            ' A new setting is created per entry, so each V72 item is independent of the V65 item
            ' it came from.
            Dim dest As New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            dest.IsEnable = sourceList(i).IsEnable
            dest.Week = sourceList(i).Week
            ' On and off times are copied value by value into the OnTime and OffTime objects that
            ' the new setting supplies.
            With dest.OnTime
                .Enable = sourceList(i).OnTime.Enable
                .GmtDirection = sourceList(i).OnTime.GmtDirection
                .Hour = sourceList(i).OnTime.Hour
                .Minute = sourceList(i).OnTime.Minute
            End With
            With dest.OffTime
                .Enable = sourceList(i).OffTime.Enable
                .GmtDirection = sourceList(i).OffTime.GmtDirection
                .Hour = sourceList(i).OffTime.Hour
                .Minute = sourceList(i).OffTime.Minute
            End With
            ' Entries are appended in source order, so index i in the result matches index i in
            ' the source.
            destList.Add(dest)
        Next

        Return destList
    End Function
#End Region

#Region "3.CLunchTime"
    ''' <summary>
    ''' 昼休み停止設定変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                            ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                           As DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same pattern as ConvertItem: a Nothing destination is created and handed back through
        ' ByRef.
        If (dest Is Nothing) Then
            dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        With dest
            ' 昼休み停止設定(2015/03/02追加)
            .IsEnable = source.IsEnable
            ' Only values are copied; the destination's existing OnTime and OffTime objects are
            ' reused, not replaced.
            With dest.OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            With dest.OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With

        Return dest
    End Function

#End Region

#Region "4.COverTime"
    ''' <summary>
    ''' 残業モード設定変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime,
                                            ByRef dest As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) _
                           As DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

        If (dest Is Nothing) Then
            dest = New DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        ' 残業モード設定(2015/03/02追加)
        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over unchanged together with its enable flag.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function
#End Region

#End Region
End Class
End Namespace
