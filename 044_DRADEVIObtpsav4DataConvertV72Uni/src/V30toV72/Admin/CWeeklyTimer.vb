' Converts V30 weekly timer settings to V72. ConvertItem copies the enable flag and print
' permissions and rebuilds the weekly setting list through ConvertList. It passes the
' destination's existing lunch and overtime objects to ConvertLunchTime and ConvertOverTime, which
' fill them in place or create them when absent. Each helper creates its destination when given
' Nothing and returns it.
Imports V3Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports V4Device = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent

Namespace V30toV72.Admin
    ''' <summary>
    '''週間タイマーを変換するクラスです。
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        '''週間タイマーを変換します。
        ''' </summary>
        Shared Function ConvertItem(ByVal source As V3Device.CWeeklyTimer, _
                         ByRef dest As V4Device.CWeeklyTimer) As V4Device.CWeeklyTimer

            If dest Is Nothing Then
                dest = New V4Device.CWeeklyTimer
            End If

            With dest

                .IsEnable = source.IsEnable

                '週間タイマー
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gets a new empty V72 collection; either branch replaces
                    ' whatever list dest held before.
                    .WeeklyTimerSettingList = New V4Device.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                'ランチタイマー
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '残業タイマー
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '印刷権限
                With .Permission
                    ' Permission is written in place, so dest must already hold a Permission
                    ' object.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        '''週間タイマーの設定リストを変換します。
        ''' </summary>
        Shared Function ConvertList(ByVal sourceList As V3Device.Parameter.CWeeklyTimerSettingCollection) As V4Device.Parameter.CWeeklyTimerSettingCollection
            Dim intIndex As Integer = 0

            ' A new collection is built on every call, with one row per source row in the same
            ' order; the enable flag, GMT direction, hour and minute of each on and off time are
            ' copied unchanged.
            Dim destList As New V4Device.Parameter.CWeeklyTimerSettingCollection

            '時間帯
            For intIndex = 0 To sourceList.Count - 1
                ' A new row object per iteration keeps rows from sharing state; its OnTime and
                ' OffTime sub-objects are written in place.
                Dim _Row As New V4Device.Parameter.CWeeklyTimerSetting

                _Row.IsEnable = sourceList(intIndex).IsEnable
                _Row.Week = sourceList(intIndex).Week

                With _Row

                    '開始
                    With .OnTime
                        .Enable = sourceList(intIndex).OnTime.Enable
                        .GmtDirection = sourceList(intIndex).OnTime.GmtDirection
                        .Hour = sourceList(intIndex).OnTime.Hour
                        .Minute = sourceList(intIndex).OnTime.Minute
                    End With

                    '終了
                    With .OffTime
                        .Enable = sourceList(intIndex).OffTime.Enable
                        .GmtDirection = sourceList(intIndex).OffTime.GmtDirection
                        .Hour = sourceList(intIndex).OffTime.Hour
                        .Minute = sourceList(intIndex).OffTime.Minute
                    End With

                End With

                destList.Add(_Row)
            Next

            Return destList
        End Function

        ''' <summary>
        '''昼休み設定を変換します。
        ''' </summary>
        Shared Function ConvertLunchTime(ByVal source As V3Device.Parameter.CLunchTime, _
                         ByRef dest As V4Device.Parameter.CLunchTime) As V4Device.Parameter.CLunchTime

            ' Given the destination's current lunch setting, this updates it in place; Nothing
            ' yields a new object.
            If dest Is Nothing Then
                dest = New V4Device.Parameter.CLunchTime
            End If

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
        '''残業設定を変換します。
        ''' </summary>
        Shared Function ConvertOverTime(ByVal source As V3Device.Parameter.COverTime, _
                         ByRef dest As V4Device.Parameter.COverTime) As V4Device.Parameter.COverTime

            ' The same create-or-update rule as ConvertLunchTime applies; only the enable flag,
            ' password and password-enable flag are copied.
            If dest Is Nothing Then
                dest = New V4Device.Parameter.COverTime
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
