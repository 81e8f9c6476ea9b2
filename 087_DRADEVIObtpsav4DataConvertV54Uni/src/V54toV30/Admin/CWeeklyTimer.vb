' Converts a V54 weekly timer admin setting into the V30 object model by copying it field by
' field. ConvertItem is the entry point. It fills the V30 destination, or creates one, then hands
' the per-day schedule list to ConvertList and the lunch-time and overtime blocks to
' ConvertLunchTime and ConvertOverTime, and stores each helper's result back into the destination.
' The helpers share no state: each reads only its source argument and writes only its destination
' or an object it builds itself. No value is translated between versions here, so enable flags,
' times, GMT direction, weekday and password pass through unchanged.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports com.Dradevio.Mfp.Extension.Library.Common

Namespace V54toV30.Admin
    Public Class CWeeklyTimer

#Region "メインメソッド"
        ''' <summary>
        ''' WeeklTimerデータをV54からV30に変換します
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ</param>
        ''' <returns>変換先のデータ</returns>
        ''' <remarks></remarks>
        Shared Function ConvertItem(ByVal source As v4.DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer, _
                              ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A caller may pass Nothing. A new V30 object is then created, and because dest is
            ' ByRef the caller's variable receives it too.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                '有効無効設定
                .IsEnable = source.IsEnable
                'Weekly設定のコピー
                If source.WeeklyTimerSettingList.Count = 0 Then
                    ' Both branches install a fresh collection, so entries already in dest's list
                    ' are dropped, not merged. An empty source therefore gives an empty list.
                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                '昼休み
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                '超過
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)
                ' Only these two print permissions are carried over, and they are written into the
                ' Permission object dest already holds rather than into a new one.
                .Permission.FaxPrint = source.Permission.FaxPrint
                .Permission.PcPrint = source.Permission.PcPrint
            End With
            ' This is the same object dest now refers to, so callers may use either the return
            ' value or the ByRef argument.
            Return dest
        End Function
#End Region

#Region "Item->Itemコンバートメソッド"
        ''' <summary>
        ''' WeeklyTimerList設定をV54からV30に変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元のデータ</param>
        ''' <returns>変換先のデータ</returns>
        ''' <remarks></remarks>
        Shared Function ConvertList(ByVal sourceList As v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim i As Integer = 0
            Dim newItem As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            ' A new collection is built on every call. Items are appended in source order, one per
            ' source entry, so index i in the result matches index i in sourceList.
            Dim timer = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            For i = 0 To sourceList.Count - 1
                ' Each pass creates its own setting object; sharing one instance across passes
                ' would make every list entry point to the same data.
                newItem = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                With newItem
                    .IsEnable = sourceList.Item(i).IsEnable
                    'バージョン固有の設定変換処理
                    .Week = sourceList.Item(i).Week
                    'OnTime指定コピー
                    With .OnTime
                        ' OnTime and OffTime are copied field by field into the sub-objects the
                        ' new setting already holds. Hour, minute and GMT direction are not
                        ' adjusted, so a source time of 8:30 stays 8:30.
                        .Enable = sourceList.Item(i).OnTime.Enable
                        .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                        .Hour = sourceList.Item(i).OnTime.Hour
                        .Minute = sourceList.Item(i).OnTime.Minute
                    End With
                    'OffTime指定コピー
                    With .OffTime
                        .Enable = sourceList.Item(i).OffTime.Enable
                        .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                        .Hour = sourceList.Item(i).OffTime.Hour
                        .Minute = sourceList.Item(i).OffTime.Minute
                    End With
                End With
                'タイマーリストに追加
                timer.Add(newItem)
            Next
            Return timer
        End Function
#End Region

#Region "Item->Itemコンバートメソッド"
        ''' <summary>
        ''' LunchTimeのV54→V30
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ</param>
        ''' <returns>変換先のデータ</returns>
        ''' <remarks></remarks>
        Shared Function ConvertLunchTime( _
                  ByVal source As v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                  ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
               As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' When ConvertItem passes .LunchTime here and it is Nothing, the new object is
            ' created. Through ByRef it is written back to that property, and it is also returned.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            With dest
                '有効無効設定
                .IsEnable = source.IsEnable
                'OnTime指定コピー
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                'OffTime指定コピー
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With
            Return dest
        End Function
#End Region

#Region "Item->Itemコンバートメソッド"
        ''' <summary> 
        ''' OverTimeのV54→V30 
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ</param>
        ''' <returns>変換先のデータ</returns>
        ''' <remarks></remarks>
        Shared Function ConvertOverTime( _
                  ByVal source As v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter.COverTime, _
                  ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
               As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            ' Only the enable flag, the password and the password-enable flag are set, and the
            ' password string is copied exactly as it is.
            With dest
                '有効無効設定
                .IsEnable = source.IsEnable
                'パスワード設定
                .Password = source.Password
                'パスワード有効無効設定
                .IsPasswordEnable = source.IsPasswordEnable
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
