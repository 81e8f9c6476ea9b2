' Copies a V422 weekly-timer admin setting into the V69 model member by member. ConvertItem is the
' entry point. It fills the destination, rebuilds the per-day list through ConvertList, and passes
' the lunch-time and overtime children to ConvertLunchTime and ConvertOverTime along with the
' destination's current children, so existing V69 objects are filled in place rather than
' replaced. Each helper creates its target when Nothing, assigns the members and returns that same
' reference, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace V422toV69.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef, so a caller that passes a variable holding Nothing gets the new object
        ''' back in that variable as well as in the return value. source, its
        ''' WeeklyTimerSettingList, LunchTime, OverTime and Permission are read without checks, so
        ''' if any of them is Nothing a NullReferenceException is raised.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            'スケジュール設定(Weekly Timer)毎日のオンオフ設定を行う
            'CWeeklyTimer
            With dest
                .IsEnable = source.IsEnable     'スケジュール設定(Weekly Timer)
                'CWeeklyTimerSettingCollection
                '曜日ごとのスケジュール設定(Weekly Timer)
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list stores a fresh empty collection. ConvertList would give
                    ' the same result, and in both branches any entries dest already held are
                    ' dropped, not merged.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                ' The existing dest.LunchTime is passed as the ByRef target so it is updated in
                ' place. If it was Nothing, ConvertLunchTime creates one and this assignment
                ' stores it.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime) 'CLunchTime
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)     'COverTime

                ' Permission is never created here, and only its two flags are overwritten, so
                ' dest.Permission must already be non-Nothing.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint      'FAXプリント
                    .PcPrint = source.Permission.PcPrint     'パソコンからのプリント
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a brand-new collection with one new V69 entry per source entry, in source index
        ''' order, so seven source days give seven entries at indexes 0 to 6. A source count of 0
        ''' makes the loop run from 0 to -1, which means not at all, and a Nothing list throws.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            'SettingList
            Dim listPt As Integer = 0
            Dim ListDest As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For listPt = 0 To sourceList.Count - 1
                Dim weeklyTimerSetting As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With weeklyTimerSetting

                    .IsEnable = sourceList(listPt).IsEnable       '各曜日のスケジュール設定可否  
                    .Week = sourceList(listPt).Week         '曜日
                    'CCommonTimeAccessValue
                    With .OnTime
                        ' OnTime and OffTime of the new entry are filled member by member, not
                        ' replaced. That requires the new CWeeklyTimerSetting to already hold
                        ' non-Nothing time objects, and the source entry's OnTime and OffTime must
                        ' be non-Nothing too.
                        .Enable = sourceList(listPt).OnTime.Enable         '各曜日のスケジュールのオン設定（機能を利用する時間） 可否
                        .GmtDirection = sourceList(listPt).OnTime.GmtDirection     'standard GMT time
                        .Hour = sourceList(listPt).OnTime.Hour             '各曜日のスケジュールのオン設定（機能を利用する時間）
                        .Minute = sourceList(listPt).OnTime.Minute         '各曜日のスケジュールのオン設定（機能を利用する時間）
                    End With

                    With .OffTime
                        .Enable = sourceList(listPt).OffTime.Enable        '各曜日のスケジュール設定のオフ設定（機能を利用しない） 可否
                        .GmtDirection = sourceList(listPt).OffTime.GmtDirection     'standard GMT time
                        .Hour = sourceList(listPt).OffTime.Hour            '各曜日のスケジュールのオフ設定（機能を利用しない）
                        .Minute = sourceList(listPt).OffTime.Minute        '各曜日のスケジュールのオフ設定（機能を利用しない）
                    End With

                End With
                '曜日ごとのスケジュール設定(Weekly Timer)
                ListDest.Add(weeklyTimerSetting)
            Next
            Return ListDest
        End Function

        ''' <summary>
        ''' Uses the same create-if-Nothing pattern as ConvertItem. OnTime and OffTime are written
        ''' in place, so both must exist on dest and on source.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            With dest
                .IsEnable = source.IsEnable       '各曜日のスケジュール設定可否  

                '休憩時間
                'CCommonTimeAccessValue
                With .OnTime
                    .Enable = source.OnTime.Enable         '各曜日のスケジュールのオン設定（機能を利用する時間） 可否
                    .GmtDirection = source.OnTime.GmtDirection     'standard GMT time
                    .Hour = source.OnTime.Hour             '各曜日のスケジュールのオン設定（機能を利用する時間）
                    .Minute = source.OnTime.Minute         '各曜日のスケジュールのオン設定（機能を利用する時間）
                End With

                With .OffTime
                    .Enable = source.OffTime.Enable        '各曜日のスケジュール設定のオフ設定（機能を利用しない） 可否
                    .GmtDirection = source.OffTime.GmtDirection     'standard GMT time
                    .Hour = source.OffTime.Hour            '各曜日のスケジュールのオフ設定（機能を利用しない）
                    .Minute = source.OffTime.Minute        '各曜日のスケジュールのオフ設定（機能を利用しない）
                End With
            End With

            Return dest

        End Function

        '残業モード
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Copies the enable flag, the password and the password-enable flag unchanged, without
            ' deriving or validating anything.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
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
