' Copies V32 weekly schedule timer settings into a V611 object. ConvertItem fills dest and
' delegates the per-day list to ConvertList, the lunch period to ConvertLunchTime and the overtime
' block to ConvertOverTime, assigning each result back onto dest. The permission flags are copied
' inline. Each helper that takes a dest creates one when given Nothing and otherwise overwrites
' the object passed in.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v3

Namespace V32toV611.Admin
    ''' <summary>
    ''' 週間スケジュールタイマー設定の変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間スケジュールタイマー設定の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer _
                                    , ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A destination is created only when none is supplied; otherwise the caller's object
            ' is updated.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                ' 有効・無効
                .IsEnable = source.IsEnable

                ' 週間毎スケジュールリスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' V4.X ではデータが無くても作成する
                    .WeeklyTimerSettingList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' The list is always replaced, never merged, so any schedule entries dest held
                    ' are dropped. For an empty source both branches give an empty collection,
                    ' because ConvertList's loop would run 0 To -1 and add nothing.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' ランチタイム設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

                ' 超過利用時間設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' 利用権限開放設定
                With .Permission

                    ' INBOX
                    .FaxPrint = source.Permission.FaxPrint

                    ' DPC PRINT
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            ' Returns the instance that dest refers to after the call, including one created
            ' above.
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' リスト一覧の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' pcnt indexes the source collection; src_item holds the V611 setting being filled for
            ' the current index.
            Dim pcnt As Integer = 0
            Dim src_item As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' The result is built in the function-name variable and returned at End Function. Item
            ' order matches the source; for example, a three-item source gives three items at
            ' indexes 0 to 2.
            ConvertList = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For pcnt = 0 To source.Count - 1
                ' A new item is made for each index, so the added settings share no object with
                ' one another.
                src_item = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                With src_item
                    ' 有効 無効
                    .IsEnable = source.Item(pcnt).IsEnable

                    ' 曜日
                    .Week = source.Item(pcnt).Week

                    With .OnTime
                        .Enable = source.Item(pcnt).OnTime.Enable
                        ' GmtDirection, Hour and Minute are copied unchanged, so no time-zone
                        ' shift or range adjustment happens here.
                        .GmtDirection = source.Item(pcnt).OnTime.GmtDirection
                        .Hour = source.Item(pcnt).OnTime.Hour
                        .Minute = source.Item(pcnt).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = source.Item(pcnt).OffTime.Enable
                        .GmtDirection = source.Item(pcnt).OffTime.GmtDirection
                        .Hour = source.Item(pcnt).OffTime.Hour
                        .Minute = source.Item(pcnt).OffTime.Minute
                    End With
                End With

                ' Items are appended one by one, so a failure partway leaves only the earlier
                ' items in the result, which is never returned.
                ConvertList.Add(src_item)

            Next pcnt
        End Function

        ''' <summary>
        ''' ランチタイムの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                    , ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' An existing LunchTime is filled in place. Its OnTime and OffTime objects must
            ' already exist, since only their fields are set.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest

                ' 有効 無効
                .IsEnable = source.IsEnable

                ' 開始時間
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With

                ' 終了時間
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            ' Returns the same reference that dest now holds, which ConvertItem assigns back to
            ' its LunchTime.
            Return dest

        End Function


        ''' <summary>
        ''' 超過利用時間設定の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest">移行先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime _
                                    , ByRef dest As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Given Nothing, a new COverTime is made; otherwise the object passed in is updated
            ' and returned.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            With dest

                ' 有効 / 無効
                .IsEnable = source.IsEnable

                ' パスワード
                .Password = source.Password

                ' パスワード設定
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            ' The password and its enable flag are copied unchanged and independently of each
            ' other.
            Return dest
        End Function
    End Class
End Namespace
