' Converts a V72 weekly timer setting into its V51 form by copying each value across unchanged.
' ConvertItem fills or creates the destination. It hands the per-day list to ConvertList and the
' lunch and overtime parts to ConvertLunchTime and ConvertOverTime, and it copies the two print
' permission flags itself. Each method that takes a ByRef destination creates one when it is
' Nothing. The caller can therefore pass Nothing and use either the returned object or its own
' updated variable. Every field is mapped to the field of the same name on the V51 side.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace V72toV51.Admin

    ''' <summary> 定時一括変換クラス </summary>
    Public Class CWeeklyTimer

        ''' <summary>定時変換メソッド</summary>
        ''' <param name="source">ベース(V72)定時クラス</param>
        ''' <param name="dest">変換先(V51)定時クラス</param>
        ''' <returns>変換結果の(V51)定時クラス</returns>
        ''' <remarks>変換先(V51)へ変換</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because dest is ByRef, creating a new object here also replaces the caller's
            ' variable. An existing object is filled in place, and any of its fields not assigned
            ' below keep whatever they already held.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.CWeeklyTimer
            With dest
                '有効/無効
                .IsEnable = source.IsEnable
                '曜日毎設定リスト
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' An empty source list gives a fresh empty V51 collection, the same result
                    ' ConvertList would return. The source list itself must exist, because its
                    ' Count is read directly.
                    .WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    ' ConvertList always builds a new collection, so any list dest held before is
                    ' discarded rather than merged.
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '昼休み設定
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                ' 残業設定
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                '印刷許可
                With .Permission
                    ' The flags are written into the Permission object dest already holds. Only
                    ' these two permissions are carried over.
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With
            ' The returned object is the same reference now stored in the caller's dest variable.
            Return dest

        End Function

        ''' <summary>定時変換メソッド(リストクラス用メソッド)</summary>
        ''' <param name="sourceList">ベース(V72)定時クラス</param>
        ''' <returns>変換結果の(V51)定時クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The index is declared outside the loop and reused as the For counter.
            Dim i As Integer = 0
            ' A new collection is built on every call, so the result shares no list object with
            ' the source.
            Dim list As New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' With Count 0 the loop runs from 0 to -1 and does nothing, giving an empty
            ' collection. With seven daily entries, i runs from 0 to 6.
            For i = 0 To sourceList.Count - 1
                ' One new V51 element is created per source entry, so the count and order of
                ' entries match the source.
                Dim WeeklyTimerSetting As New DataObjectV51.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                WeeklyTimerSetting.IsEnable = sourceList.Item(i).IsEnable
                WeeklyTimerSetting.Week = sourceList.Item(i).Week
                With WeeklyTimerSetting
                    '------------------------------------------------------
                    '動作設定「開始時間」
                    With .OnTime
                        ' The start time is copied field by field into the element's own OnTime
                        ' object. GmtDirection, hour and minute pass through without any range
                        ' check or adjustment.
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    '------------------------------------------------------
                    '動作設定「終了時間」
                    With .OffTime
                        ' The end time is copied the same way as the start time, into the
                        ' element's own OffTime object.
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                ' Elements are appended in source order, so index i in the result matches index i
                ' in the source.
                list.Add(WeeklyTimerSetting)
            Next
            Return list
        End Function


        ''' <summary>昼休み設定変換メソッド</summary>
        ''' <param name="source">ベース(V72)定時クラス</param>
        ''' <param name="dest">変換先(V51)定時クラス</param>
        ''' <returns>変換結果の(V51)定時クラス</returns>
        ''' <remarks>変換先(V51)へ変換</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This uses the same ByRef pattern as ConvertItem. When ConvertItem passes
            ' dest.LunchTime, an existing lunch object is reused and filled in place.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.CLunchTime
            With dest
                '有効/無効
                .IsEnable = source.IsEnable
                '動作設定「開始時間」
                With .OnTime
                    ' The lunch start time fields are copied as they stand.
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                '動作設定「終了時間」
                With .OffTime
                    ' The lunch end time fields are copied as they stand.
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest

        End Function


        ''' <summary>残業設定変換メソッド</summary>
        ''' <param name="source">ベース(V72)定時クラス</param>
        ''' <param name="dest">変換先(V51)定時クラス</param>
        ''' <returns>変換結果の(V51)定時クラス</returns>
        ''' <remarks>変換先(V51)へ変換</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
            ' This uses the same ByRef create-if-Nothing rule as the other converters, so an
            ' existing overtime object is updated in place.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The enable flag, password and password-enable flag are copied unchanged. The
            ' password is taken over exactly as given.
            With dest
                '有効/無効
                .IsEnable = source.IsEnable
                'パスワード
                .Password = source.Password
                'パスワード有効/無効
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            ' This returns the object that dest now refers to.
            Return dest
        End Function

    End Class

End Namespace
