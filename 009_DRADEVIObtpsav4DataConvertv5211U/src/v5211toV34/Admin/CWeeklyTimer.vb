' Copies the admin timer settings (the weekly on/off schedule, the lunch-time window and the
' over-time password setting) from the V5211 data objects into V34 ones, field by field with no
' value changes. The three shared functions are independent and share no state. ConvertList always
' builds a new V34 collection. ConvertLunchTime and ConvertOverTime take the destination ByRef,
' create it when the caller passes Nothing, and return that same reference, so the caller gets the
' result through either path.
Namespace v5211toV34.Admin
    ''' <summary>
    ''' WeeklyTimerに関する処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ウィークリータイマー設定取得
        ''' </summary>
        ''' <param name="sourceList">変換元のウィークリータイマー設定一覧</param>
        ''' <returns>ウィークリータイマー設定一覧</returns>
        ''' <remarks>V5211→V34</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                       As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' cnt is the loop index. An empty source list makes the loop run zero times, so an
            ' empty V34 collection is returned. A source list of Nothing fails when Count is read.
            Dim cnt As Integer = 0

            ''新デバイス用にコレクション作成
            Dim newList As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim oWeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' The loop runs from 0 to Count - 1. With Count = 3 it visits 0, 1 and 2; with Count =
            ' 0 it runs 0 To -1, which does nothing.
            For cnt = 0 To sourceList.Count - 1
                ' A fresh object is needed for each item. Reusing one instance would add the same
                ' reference several times, and every entry would end up with the last item's
                ' values.
                oWeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With oWeeklyTimerSetting
                    .IsEnable = sourceList.Item(cnt).IsEnable
                    .Week = sourceList.Item(cnt).Week
                    ' OnTime is written into, not replaced, so the new V34 setting must already
                    ' hold an OnTime object. The same applies to OffTime below.
                    With .OnTime
                        .Enable = sourceList.Item(cnt).OnTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OnTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OnTime.Hour
                        .Minute = sourceList.Item(cnt).OnTime.Minute
                    End With '.OnTime
                    With .OffTime
                        .Enable = sourceList.Item(cnt).OffTime.Enable
                        .GmtDirection = sourceList.Item(cnt).OffTime.GmtDirection
                        .Hour = sourceList.Item(cnt).OffTime.Hour
                        .Minute = sourceList.Item(cnt).OffTime.Minute
                    End With '.OffTime
                End With 'oWeeklyTimerSetting
                ' Items are added in source order, so the item at source index i ends up at
                ' position i in the new list.
                newList.Add(oWeeklyTimerSetting)
            Next
            Return newList
        End Function

        ''' <summary>
        ''' ランチタイム設定取得
        ''' </summary>
        ''' <param name="source">変換元のランチタイム設定</param>
        ''' <param name="dest">変換先のランチタイム設定</param>
        ''' <returns>ランチタイム設定</returns>
        ''' <remarks>V5211→V34</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                          ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Because dest is ByRef, a newly created object is also written back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Only the fields listed here are overwritten; any other fields already on a supplied
            ' dest keep their values.
            With dest
                .IsEnable = source.IsEnable

                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With '.OnTime
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With '.OffTime
            End With 'dest

            Return dest
        End Function

        ''' <summary>
        ''' オーバータイマー設定取得
        ''' </summary>
        ''' <param name="source">変換元のオーバータイマー設定</param>
        ''' <param name="dest">変換先のオーバータイマー設定</param>
        ''' <returns>オーバータイマー設定</returns>
        ''' <remarks>V5211→V34</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime _
                                         ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This follows the same ByRef pattern as ConvertLunchTime: an existing dest is filled
            ' in place, and Nothing gets a new instance that is returned to the caller.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                ' The password is carried over as is, with no change of encoding.
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return dest
        End Function
    End Class

End Namespace
