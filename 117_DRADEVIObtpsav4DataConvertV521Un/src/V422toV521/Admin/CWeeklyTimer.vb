' Converts a V422 weekly-timer admin setting into its V521 counterpart. ConvertItem is the entry
' point: it fills the destination in place and hands the per-day timer list to ConvertList and the
' lunch and overtime blocks to ConvertLunchTime and ConvertOverTime. ConvertItem, ConvertLunchTime
' and ConvertOverTime take dest ByRef, create it when it is Nothing, overwrite it field by field
' and return that same instance, so a caller can keep its own variable or use the return value.
' The source is only read, and each nested source object that is accessed must be non-null.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V422toV521
Imports WeeklyTimer = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer
Imports WeeklyTimerSetting = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
Imports WeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports LunchTime = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports OverTime = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime

Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V422toV521.Admin
    '''**************************************************************************************************
    '''   Project     :  BT-PSA-Device
    '''   Description :  V422 -> V521 データ変換
    '''**************************************************************************************************
    Public Class CWeeklyTimer
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     ウィークリータイマー変換プロパティに値を設定します。</summary>
        ''' <param name="source">設定値</param>
        ''' <param name="dest">プロパティ</param>
        ''' <returns>
        '''     設定後のプロパティ</returns>
        ''' <remarks></remarks>
        ''' <Update year="2010">
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As WeeklyTimer) As WeeklyTimer

            Dim dtWeeklyTimer As WeeklyTimer

            '初回呼び出し時、「Nothing」になっているので、インスタンスを作成する。
            If dest Is Nothing Then
                ' Because dest is ByRef, the new instance is also written back to the caller's
                ' variable. When dest is already set, its values are overwritten field by field,
                ' and any field not assigned below keeps its old value.
                dest = New WeeklyTimer
            End If

            ' In this block the lunch and overtime calls pass dest's own LunchTime and OverTime
            ' properties ByRef. VB copies a property into a temporary and writes it back after the
            ' call, so a Nothing sub-object is created and stored, then assigned again from the
            ' return value. The Permission block writes into the Permission object dest already
            ' holds and creates none.
            With dest
                '// ウィークリータイマー使用有無
                .IsEnable = source.IsEnable
                ' ウィークリータイマー設定リスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches leave a new collection that shares no objects with the source,
                    ' and an empty source yields an empty V521 collection.
                    ' source.WeeklyTimerSettingList must not be Nothing, because Count is read
                    ' first.
                    .WeeklyTimerSettingList = New WeeklyTimerSettingCollection
                Else
                    ' The list is rebuilt from scratch on each call, so settings already in dest
                    ' are discarded rather than merged.
                    .WeeklyTimerSettingList = CWeeklyTimer.ConvertList(source.WeeklyTimerSettingList)
                End If
                ' 昼食時間
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' 残業時間
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '許可（Unity標準の流儀）
                With .Permission
                    'ファクス印刷
                    .FaxPrint = source.Permission.FaxPrint
                    'PC印刷
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            ' The returned object is dest itself, not a copy, so later changes made through either
            ' reference affect both.
            dtWeeklyTimer = dest
            Return dtWeeklyTimer

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     ウィークリータイマー設定リスト変換プロパティに値を設定します。</summary>
        ''' <param name="sourceList">設定値</param>
        ''' <returns>
        '''     設定後のプロパティ</returns>
        ''' <remarks></remarks>
        ''' <Update year="2010">
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As WeeklyTimerSettingCollection

            Dim dt As WeeklyTimerSetting
            ' A fresh collection is made on each call and the source list is never modified. An
            ' empty source (Count 0) skips the loop and returns this empty collection.
            Dim dtCollection As New WeeklyTimerSettingCollection
            Dim count As Integer = 0

            '// コレクション設定
            For count = 0 To sourceList.Count - 1
                ' A new setting is made for each entry, so the result shares no setting objects
                ' with the source. For example, a source with three entries runs count from 0 to 2
                ' and appends three settings in the same index order.
                dt = New WeeklyTimerSetting
                '// ウィークリータイマー設定
                With dt
                    '// ウィークリータイマー使用有無
                    .IsEnable = sourceList.Item(count).IsEnable
                    '// 曜日(メンバーの曜日情報を取得する）
                    .Week = sourceList.Item(count).Week
                    '// ON時間
                    With .OnTime
                        ' The OnTime fields are copied one by one into the sub-object the new
                        ' setting exposes instead of sharing the source's time object. Enable,
                        ' GmtDirection, Hour and Minute are taken unchanged, with no range check
                        ' and no time-zone shift.
                        .Enable = sourceList.Item(count).OnTime.Enable
                        .GmtDirection = sourceList.Item(count).OnTime.GmtDirection
                        .Hour = sourceList.Item(count).OnTime.Hour
                        .Minute = sourceList.Item(count).OnTime.Minute
                    End With
                    '// OFF時間
                    With .OffTime
                        ' OffTime is copied the same way as OnTime, field for field and without
                        ' validation.
                        .Enable = sourceList.Item(count).OffTime.Enable
                        .GmtDirection = sourceList.Item(count).OffTime.GmtDirection
                        .Hour = sourceList.Item(count).OffTime.Hour
                        .Minute = sourceList.Item(count).OffTime.Minute
                    End With
                End With

                dtCollection.Add(dt)
            Next

            Return dtCollection

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     昼食時間情報プロパティに値を設定します。</summary>
        ''' <param name="source">設定値</param>
        ''' <returns>
        '''     設定後のプロパティ</returns>
        ''' <remarks></remarks>
        ''' <Update year="2010">
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                     , ByRef dest As LunchTime) As LunchTime
            Dim dtLunchTime As LunchTime
            '初回呼び出し時、「Nothing」になっているので、インスタンスを作成する。
            If dest Is Nothing Then
                ' This uses the same fill-in-place pattern as ConvertItem: dest is created when
                ' Nothing and otherwise updated, and the object returned is dest itself.
                dest = New LunchTime
            End If

            With dest
                '// 時間帯設定使用有無
                .IsEnable = source.IsEnable

                ' ON時間
                With .OnTime
                    ' Time values pass through unchanged; nothing checks that OffTime follows
                    ' OnTime or that Hour and Minute are in range.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                ' OFF時間
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            dtLunchTime = dest
            Return dtLunchTime

        End Function
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     残業時間情報プロパティに値を設定します。</summary>
        ''' <param name="source">設定値</param>
        ''' <returns>
        '''     設定後のプロパティ</returns>
        ''' <remarks></remarks>
        ''' <Update year="2010">
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime _
                                             , ByRef dest As OverTime) As OverTime
            Dim dtOverTime As OverTime
            '初回呼び出し時、「Nothing」になっているので、インスタンスを作成する。
            If dest Is Nothing Then
                dest = New OverTime
            End If

            ' The enable flag, the overtime password and the password's enable flag are copied as
            ' they are; the password is not transformed here.
            With dest
                '// 時間帯設定使用有無
                .IsEnable = source.IsEnable
                ' 残業時間パスワード
                .Password = source.Password
                ' 残業時間パスワードの有効・無効設定
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            dtOverTime = dest
            Return dtOverTime

        End Function

    End Class
End Namespace
