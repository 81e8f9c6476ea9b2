' Copies a V72 weekly timer admin setting into its V65 counterpart. ConvertItem fills a
' destination object, creating it when the caller passes Nothing. It then hands the schedule list,
' the lunch timer and the overtime timer to ConvertList, ConvertLunchTime and ConvertOverTime.
' ConvertLunchTime and ConvertOverTime follow the same pattern as ConvertItem: the ByRef
' destination is reused if present and created otherwise, and that same object is both written
' back to the caller and returned.
Imports V72 = DRADEVIO.bt.psa.v4.DataObjectV72
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65

Namespace V72toV65.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The returned object and the ByRef dest are the same instance, so callers can use either
        ''' one. source and its WeeklyTimerSettingList are read without checks, so both must be
        ''' non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V72.Device.AdminSetting.Permanent.CWeeklyTimer,
                                       ByRef dest As V65.Device.AdminSetting.Permanent.CWeeklyTimer) As V65.Device.AdminSetting.Permanent.CWeeklyTimer

            'デスティネーションnullチェック
            If dest Is Nothing Then
                dest = New V65.Device.AdminSetting.Permanent.CWeeklyTimer
            End If


            With dest
                .IsEnable = source.IsEnable

                '個数チェック
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gives a fresh empty V65 collection, and ConvertList
                    ' would give the same. Either branch therefore replaces whatever list dest
                    ' held before rather than merging into it.
                    .WeeklyTimerSettingList = New V65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '弁当タイマー
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '残業タイマー
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                'パーミッションマージ処理
                With .Permission
                    ' Only FaxPrint and PcPrint are merged into Permission. dest.Permission is not
                    ' created here, so it must already exist on dest.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' タイマーリストをリスト分回す
        ''' </summary>
        ''' <param name="sourceList">ソースタイマー設定リスト</param>
        ''' <returns>デストタイマー設定リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            '宣言
            Dim count As Integer = 0
            ' A new collection is built on every call, so the result never shares setting objects
            ' with an earlier destination. Entries keep source order; for example, three source
            ' settings give three V65 settings at indexes 0 to 2.
            Dim destList As New V65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            'フィールドをマージ
            For count = 0 To sourceList.Count - 1
                ' OnTime and OffTime are filled in place on the freshly constructed setting, so
                ' the V65 constructor must provide those sub-objects.
                Dim destBase As New V65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                With destBase
                    .IsEnable = sourceList(count).IsEnable
                    .Week = sourceList(count).Week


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
                destList.Add(destBase)
            Next


            Return destList
        End Function

        ''' <summary>
        ''' ConvertItem passes dest's current LunchTime, so an existing lunch timer is overwritten
        ''' in place and is only created when it is Nothing. Any other reference to that object also
        ''' sees the V72 values.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V72.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                               ByRef dest As V65.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V65.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'デスティネーションnullチェック
            If dest Is Nothing Then
                dest = New V65.Device.AdminSetting.Permanent.Parameter.CLunchTime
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

        Public Shared Function ConvertOverTime(ByVal source As V72.Device.AdminSetting.Permanent.Parameter.COverTime,
                                               ByRef dest As V65.Device.AdminSetting.Permanent.Parameter.COverTime) As V65.Device.AdminSetting.Permanent.Parameter.COverTime

            'デスティネーションnullチェック
            If dest Is Nothing Then
                dest = New V65.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                ' Only the enable flag, the password and the password-enable flag are copied; no
                ' other field of the V65 overtime object is touched.
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable

            End With

            Return dest

        End Function

    End Class
End Namespace
