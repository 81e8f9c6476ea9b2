' Converts the administrator weekly timer settings from the V60 data model to the V71 model.
' ConvertItem is the entry point: it fills or creates the V71 object, hands the per-day schedule
' list to ConvertList and the lunch and overtime parts to ConvertLunchTime and ConvertOverTime,
' then copies the permission flags itself. The helpers that take a ByRef dest reuse an existing
' V71 object when one is given and create one only when it is Nothing, so a caller can update in
' place or pass Nothing and use the returned object. Because LunchTime and OverTime are passed
' ByRef as properties, VB writes any newly created object back to them before the return value is
' assigned again. Every field is copied value for value, with nothing renamed or recalculated.
Namespace V60toV71.Admin

    ''' <summary>
    ''' CWeeklyTimer
    ''' WeeklyTimerのデータ変換を行うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' CWeeklyTimerデータの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            'Admin.CWeeklyTimerの格納
            If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The With block targets dest after the Nothing check, so every assignment below lands
            ' on the caller's object, and because dest is ByRef the caller's variable also
            ' receives a newly created instance.
            With dest
                '基本設定の設定
                .IsEnable = source.IsEnable
                'WeeklyTimerSetting要素の追加(Parameter.CWeeklyTimerSettingCollection)
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list yields a fresh empty V71 collection, so the result
                    ' never carries over entries that were already in dest's list.
                    .WeeklyTimerSettingList = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' A non-empty list is rebuilt from scratch by ConvertList and replaces dest's
                    ' collection rather than appending to it; for example three source entries
                    ' give a new three-entry collection whatever dest held before.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                'LunchTime要素の追加(Parameter.CLunchTime)
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                '残業時間設定要素追加(Parameter.COverTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                'Permissionの設定(Device.Admin.CWeeklyTimer.Permission)
                With .Permission
                    ' Only FaxPrint and PcPrint are copied, into the Permission object dest
                    ' already holds; that object itself is not replaced.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            ' Returns the same reference that is left in dest, so callers may use either one.
            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingCollection(DataObjectV71)のコピー
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                                        As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' i is the loop index; the function builds a brand-new collection and only reads from
            ' the source list.
            Dim i As Integer = 0
            Dim destList As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' With an empty source the range is 0 To -1, so no iteration runs and an empty
            ' collection is returned.
            For i = 0 To sourceList.Count - 1
                '1週間単位でデータの格納
                Dim weeklyInstance As New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' Each entry gets its own new V71 setting object, so the output entries are new
                ' objects rather than references into the input; Week and IsEnable are copied
                ' directly.
                With weeklyInstance
                    .IsEnable = sourceList(i).IsEnable
                    .Week = sourceList(i).Week
                    'OnTimeのデータ格納
                    With .OnTime
                        ' OnTime is filled field by field into the sub-object the new V71 setting
                        ' already holds, because the source and destination belong to different
                        ' version types.
                        .Enable = sourceList(i).OnTime.Enable
                        .GmtDirection = sourceList(i).OnTime.GmtDirection
                        .Hour = sourceList(i).OnTime.Hour
                        .Minute = sourceList(i).OnTime.Minute
                    End With
                    'OffTimeのデータ格納
                    With .OffTime
                        ' OffTime mirrors OnTime: the same four fields copied as they are, with no
                        ' check that the off time falls after the on time.
                        .Enable = sourceList(i).OffTime.Enable
                        .GmtDirection = sourceList(i).OffTime.GmtDirection
                        .Hour = sourceList(i).OffTime.Hour
                        .Minute = sourceList(i).OffTime.Minute
                    End With
                End With
                'WeeklyTimerSettingCollectionに追加
                destList.Add(weeklyInstance)
            Next
            Return destList
        End Function

        ''' <summary>
        '''  LunchTimeのデータ格納
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same reuse-or-create rule as ConvertItem; ConvertItem passes dest's current
            ' LunchTime, so an existing V71 object is updated in place.
            If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                .IsEnable = source.IsEnable
                'OnTimeのデータ格納
                With .OnTime
                    ' The lunch on and off times copy the same four fields as the weekly entries,
                    ' into the OnTime and OffTime objects dest already contains.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'OffTimeのデータ格納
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
        '''  OverTimeのデータ格納
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime is three scalar copies; the password is carried over as it is, together
            ' with its enable flag.
            If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Permanent.Parameter.COverTime
            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function


    End Class

End Namespace
