' Converts a v5.15s weekly timer setting into its v7.4 counterpart by copying it field by field.
' ConvertItem is the entry point: it fills or creates the destination, hands the timer list to
' ConvertList and the lunch and overtime blocks to ConvertLunchTime and ConvertOverTime, then
' copies the permission flags. Through the ByRef dest pattern, a caller can pass an existing
' object to be filled in place, or Nothing to have one created; either way that same object is
' returned. Hours, minutes, GMT direction and passwords pass through without validation or change.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace V515stoV74.Admin
    ''' <summary>
    ''' ウィークリータイマークラス
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimerのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            ' When dest is Nothing, a new object is created, and because dest is ByRef the
            ' caller's variable now refers to it too. An existing object is overwritten field by
            ' field, so any member not touched below keeps its previous value.
            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable
                'タイマーリスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list produces a new empty collection. Both branches replace
                    ' the destination's list outright rather than merging into it.
                    .WeeklyTimerSettingList = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' ConvertList builds new elements, so the destination never shares timer
                    ' entries with the source.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                'ランチタイム
                .LunchTime = _
                    ConvertLunchTime(source.LunchTime, _
                                     dest:=.LunchTime)
                'オーバータイム
                .OverTime = _
                    ConvertOverTime(source.OverTime, _
                                    dest:=.OverTime)
                'パーミッション
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            ' The instance held in dest is the one returned. The lunch and overtime calls above
            ' rely on this: they pass the current member ByRef and assign the result back. The
            ' Permission object is not created here, so dest must already provide one.
            Return dest
        End Function
        ''' <summary>
        ''' WeeklyTimerSettingCollectionのコンバート
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>データオブジェクト</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
         As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Int32 = 0
            ' A new collection is always built. For an empty source the loop runs zero times (its
            ' upper bound is -1), and an empty collection is returned.
            Dim destList As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                'WeeklyTimerSettingのコピー
                Dim dest As New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' OnTime and OffTime are filled in place rather than assigned, so a freshly
                ' constructed setting must already hold them.
                dest.IsEnable = sourceList(i).IsEnable
                dest.Week = sourceList(i).Week
                'オンタイム
                With dest.OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                'オフタイム
                With dest.OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
                'データソースに追加
                destList.Add(dest)
            Next
            ' Entries keep the source order: source index 0 is the first element added, and so on.
            Return destList
        End Function
        ''' <summary>
        ''' LunchTimeのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>データオブジェクト</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                           As DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same fill-or-create rule as ConvertItem: a Nothing dest is replaced by a new lunch
            ' time, which the caller also sees through ByRef.
            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                'オンタイムのコピー
                With .OnTime
                    ' The source times are written member by member into dest's existing OnTime
                    ' and OffTime objects, so those instances are kept rather than replaced.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'オフタイムのコピー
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
        ''' OverTimeのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>データオブジェクト</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                           As DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime carries over only the enable flag, the password and the password-enable
            ' flag, each assigned as is.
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
