' Converts a weekly timer configuration from the V55 data model into the V74 model by assigning
' each value one to one, with no translation or validation. ConvertItem is the entry point: it
' sets the enable and permission flags itself and hands the day-by-day schedule list, the lunch
' break and the out-of-hours block to ConvertList, ConvertLunchTime and ConvertOverTime. The
' helpers with a ByRef destination reuse an object they are given, create one when it is Nothing,
' and return what they filled. The source and all its nested parts must be non-Nothing.
Namespace V55toV74.Admin
    Public Class CWeeklyTimer

#Region "変換関連処理"
        ''' <summary>
        ''' ウィークリータイマー設定データ変換処理
        ''' </summary>
        ''' <param name="source">変換元ウィークリータイマー設定データ</param>
        ''' <param name="dest">変換先ウィークリータイマー設定データ</param>
        ''' <returns>ウィークリータイマー設定データ変換処理の変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer

            '' コンストラクタ生成
            If dest Is Nothing Then
                ' A Nothing destination gets a new V74 object. A passed-in one is filled in place,
                ' so any fields this method does not assign keep their old values.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            With dest
                .IsEnable = source.IsEnable

                '' 週間タイマー設定リスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches assign a new collection, so the destination never keeps the
                    ' list it held before. An empty source still yields an empty list, not
                    ' Nothing.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' The lunch-time and overtime calls below pass the destination's current
                    ' sub-objects ByRef. An existing one is refilled rather than recreated.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If

                '' 昼休み設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                '' 時間外設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                '' 許可設定
                With .Permission
                    ' Permission is written into the object dest already holds and is not created
                    ' here, so a newly constructed V74 timer must come with a Permission instance.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 週間タイマー設定リスト変換処理
        ''' </summary>
        ''' <param name="sourceList">変換元週間タイマー設定リスト</param>
        ''' <returns>週間タイマー設定リスト変換処理の結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The result holds one new setting per source element in the same index order, so
            ' element i mirrors source element i. An empty source gives an empty collection,
            ' because the loop runs from 0 to -1.
            Dim count As Integer = 0
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For count = 0 To sourceList.Count - 1
                ' OnTime and OffTime are filled in place, so the V74 setting constructor must
                ' supply both.
                Dim setting As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With setting
                    .IsEnable = sourceList(count).IsEnable
                    .Week = sourceList(count).Week

                    ' Each time point has its own Enable flag plus a GMT direction, hour and
                    ' minute, copied with no range check or time-zone adjustment.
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
                destList.Add(setting)
            Next

            Return destList
        End Function

        ''' <summary>
        ''' 昼休み設定データ変換処理
        ''' </summary>
        ''' <param name="source">変換元昼休み設定データ</param>
        ''' <param name="dest">変換先昼休み設定データ</param>
        ''' <returns>昼休み設定データ変換処理の変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This uses the same reuse-or-create rule as ConvertItem. The ByRef parameter also
            ' hands a newly created object back to the caller.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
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
        ''' 時間外設定データ変換処理
        ''' </summary>
        ''' <param name="source">変換元時間外設定データ</param>
        ''' <param name="dest">変換先時間外設定データ</param>
        ''' <returns>時間外設定データ変換処理の変換結果</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The overtime password is carried over exactly as the source stores it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
