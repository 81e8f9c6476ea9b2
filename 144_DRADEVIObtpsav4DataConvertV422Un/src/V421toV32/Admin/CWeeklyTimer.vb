' Converts a weekly timer admin setting from the V421 data model into the V32 one by copying
' values field by field. ConvertItem is the entry point: it creates the destination when it is
' Nothing, copies the enable and permission flags, and hands the per-week list, lunch time and
' overtime parts to ConvertList, ConvertLunchTime and ConvertOverTime. The ByRef converters reuse
' an existing destination or create one, so callers may pass Nothing. ConvertList always builds a
' new collection. No state is kept between calls.
Imports DRADEVIO.bt.psa.v3

Namespace V421toV32.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                      As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            'Nothingならインスタンス化
            If dest Is Nothing Then dest = New DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, a new instance created above is also written back into the
            ' caller's variable, and every member below is written into that same object.
            With dest
                'Setソース元からコピー
                .IsEnable = source.IsEnable

                '週間ごとの設定リスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gives a new, empty V32 collection. Either branch
                    ' replaces whatever list dest held before, so entries are never merged with
                    ' existing ones.
                    .WeeklyTimerSettingList = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' For a non-empty list every entry is copied into a fresh V32 setting object,
                    ' in source order.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '昼休みの時間設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                '残業時間設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '花子以前のファイルを復号できるよう追加
                .Permission.FaxPrint = source.Permission.FaxPrint
                ' Only the FaxPrint and PcPrint permission flags are copied. Any other Permission
                ' member on a reused dest keeps its previous value.
                .Permission.PcPrint = source.Permission.PcPrint
            End With

            ' The returned object is the same instance left in dest, so callers can use either
            ' one.
            Return dest

        End Function

        ''' <summary>
        ''' WeeklyTimerListの変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                       As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            'コレクションのインスタンス化
            Dim result As New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' A new item is created on each pass, so no two entries in the result share an object.
            Dim item As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' Loop index; for a source count of 3 it runs 0, 1, 2, and for a count of 0 the loop
            ' body never runs and an empty collection is returned.
            Dim i As Integer = 0

            For i = 0 To sourceList.Count - 1
                item = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' The nested With blocks write into the OnTime and OffTime objects already held by
                ' the new item. If construction left either one Nothing, these assignments would
                ' throw.
                With item
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    'OnTimeの設定
                    With .OnTime
                        ' Enable, GmtDirection, Hour and Minute are copied unchanged, with no
                        ' range check and no time-zone adjustment between the two models.
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    'OffTimeの設定
                    With .OffTime
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                'リストに追加
                result.Add(item)
            Next i

            ' The result is always a new collection, independent of the source collection.
            Return result

        End Function

        ''' <summary>
        ''' LunchTimeの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                           As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'Nothingならインスタンス化
            If dest Is Nothing Then dest = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' A reused dest keeps any members not written here; only IsEnable and the four fields
            ' of each of OnTime and OffTime are overwritten.
            With dest
                'Setソース元からコピー
                .IsEnable = source.IsEnable

                'OnTimeの設定
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'OffTimeの設定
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
        ''' OverTimeの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                          As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            'Nothingならインスタンス化
            If dest Is Nothing Then dest = New DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime needs only three values: the enable flag, the password and whether the
            ' password is enabled. The password is copied as-is.
            With dest
                'Setソース元からコピー
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest

        End Function

    End Class
End Namespace
