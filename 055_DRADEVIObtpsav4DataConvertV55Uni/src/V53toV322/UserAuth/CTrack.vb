' Converts user-auth track data from the V53 data objects into the V322 data objects.
' CreateCollection builds a new V322 list, while MoveCollection writes converted items into
' existing V322 entries whose edit flag is Appended or Modified. Both pass each item through
' ConvertItem, which builds the setting with ConvertTrackSetting and rebuilds every counter list
' with ConvertTypeCounter and ConvertSizeCounter. All members are shared and hold no state between
' calls. In the setting, the V53 function-limit strings decide the print and send permissions,
' replacing the flags copied earlier.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV322.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter

Namespace V53toV322.UserAuth
    ''' <summary>
    ''' Track変換クラス
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Track一覧を操作権限コレクションへ変換.
        ''' </summary>
        ''' <param name="sourceList">操作権限一覧</param>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV322.Device.UserAuth.CTrackInfoCollection
            ' A new destination is built on each call, so nothing in the caller's existing V322
            ' data is reused or changed.
            Dim destList As New DataObjectV322.Device.UserAuth.CTrackInfoCollection()
            For Each source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem allocate a fresh V322 item; a Nothing source
                ' item is added as a Nothing entry, because ConvertItem returns Nothing for it.
                destList.Add(ConvertItem(source, Nothing))
            Next source
            Return destList
        End Function
        ''' <summary>
        ''' Track一覧を変換してコレクションに設定.
        ''' </summary>
        ''' <param name="sourceList">操作権限一覧</param>
        ''' <param name="destList">変換結果を設定するコレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Returns how many destination entries were overwritten, which is 0 when no slot
            ' qualifies.
            Dim idx As Integer = 0
            Dim intAddNumbers() As Integer = Nothing
            Dim intAddCount As Integer = 0
            Dim destIdx As Integer = 0

            ' Entries are updated in place and the collection reference itself is never
            ' reassigned.
            With destList
                'Destの追加開始INDEXを算出
                If intStartIndex <= .Count - 1 Then
                    ' First pass: collect, in ascending order, the indexes from intStartIndex on
                    ' whose flag is Appended or Modified; only these slots may receive data.
                    For idx = intStartIndex To .Count - 1
                        Select Case .Item(idx).EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one for each match, so after the loop it
                                ' holds exactly intAddCount indexes.
                                ReDim Preserve intAddNumbers(intAddCount)

                                intAddNumbers(intAddCount) = idx
                                intAddCount = intAddCount + 1
                        End Select
                    Next

                    '追加開始INDEXが存在する場合
                    If intAddCount > 0 Then
                        ' Second pass: matching source items fill the collected slots in order.
                        ' For example, with slots {1, 3} and sources flagged Appended, Deleted,
                        ' Registered, Modified, the first goes to index 1, the Deleted one is
                        ' skipped, the Registered one goes to index 3, and the loop then stops and
                        ' returns 2.
                        For Each source As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                            'Insert, Update, Equalを、Destの追加開始INDEXに
                            Select Case source.EditFlag
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Once every collected slot is filled, any remaining source
                                    ' items are ignored.
                                    If destIdx >= intAddCount Then Exit For
                                    ' The converted values are written into the existing
                                    ' destination object, so the return value of ConvertItem is
                                    ' not needed here.
                                    ConvertItem(source, .Item(intAddNumbers(0 + destIdx)))
                                    destIdx = destIdx + 1
                            End Select
                        Next source
                    End If
                End If
            End With

            Return destIdx
        End Function
        ''' <summary>
        ''' Trackを操作権限へ変換.
        ''' </summary>
        ''' <param name="source">操作権限</param>
        ''' <param name="dest">変換結果</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV322.Device.UserAuth.CTrackInfo) As DataObjectV322.Device.UserAuth.CTrackInfo

            'Sourceがnullの場合
            If source Is Nothing Then
                ' A missing source yields Nothing and leaves any supplied dest unchanged.
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.CTrackInfo()
            End If
            Dim idx As Integer = 0
            With dest
                ' The setting is rebuilt as a new object even when dest already exists, so it
                ' replaces the old setting instead of being merged into it.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                '現在の集計情報
                If Not source.TrackCounter Is Nothing Then
                    ' When the source has no counter, this block is skipped and a supplied dest
                    ' keeps its previous TrackCounter.
                    .TrackCounter = New DataObjectV322.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        '集計結果

                        '全パラメータ
                        idx = 0
                        ' Each of the five lists is recreated empty and refilled entry by entry in
                        ' source order, so the V322 lists mirror the V53 lists in length and
                        ' order.
                        .TotalCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(idx), Nothing))
                        Next

                        'コピー集計
                        .CopyCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(idx), Nothing))
                        Next

                        '印刷集計
                        .PrintCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(idx), Nothing))
                        Next

                        'FAX/スキャン集計
                        .ScanFaxCounterList = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(idx), Nothing))
                        Next

                        'TotalSize集計
                        .TotalSizeCounterList = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(idx), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated between the two enum types by the shared helper
                ' rather than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' TrackSettingを変換.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a newly created setting is also handed back through the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTrackSetting()
            End If
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                '全パラメータ上限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '白黒プリント上限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This IsPrint value, and the one copied for ColorPrint, is overwritten
                    ' further down by the function-limit rules.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラープリント上限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信
                With .ColorSend
                    ' This value is also replaced further down by the fax and scan rules.
                    .IsSend = source.ColorSend.IsSend
                End With
                'Box数上限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                ''機能制限
                With source.FunctionLimit
                    ' Precedence is All, then BlackOnly, then neither, checked across copy,
                    ' print-send and print. For example, EnableCopy2 = "BlackOnly" with
                    ' EnablePrint2 = "All" gives both colour and black-and-white printing. A
                    ' Nothing string never matches, because "All".Equals(Nothing) is False.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any value other than All or BlackOnly, including Nothing, disables both
                        ' kinds of printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' Colour sending is allowed only when fax send or scan is "All"; BlackOnly has
                    ' no special meaning here.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 集計結果を変換.
        ''' </summary>
        ''' <param name="source">操作権限</param>
        ''' <param name="dest">変換結果</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            ' Only the counter type and its count are carried over; a supplied dest is overwritten
            ' in place.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' サイズ別集計結果を変換.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            ' The size code and count are copied as they are, with no mapping between the two
            ' size-code sets.
            If dest Is Nothing Then
                dest = New DataObjectV322.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
