' Converts user-tracking records from the V53 model to the V30 model. CreateCollection builds a
' new V30 list from every source item. MoveCollection writes source items into existing
' destination rows flagged as appended or modified. Both go through ConvertItem, which converts
' the tracking setting via ConvertTrackSetting and rebuilds each counter list with
' ConvertTypeCounter and ConvertSizeCounter. ConvertTrackSetting copies the print and send flags
' first and then overwrites them from the V53 function-limit strings, so those strings decide the
' final flags. All methods are Shared and keep no state.
Namespace V53toV30.UserAuth
    ''' <summary>
    ''' 集計情報クラス
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        '''  Version53の集計情報リストをVersion30の集計情報リストに変換します
        ''' </summary>
        ''' <param name="sourceList">集計情報リスト</param>
        ''' <returns>集計情報リスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            '出力展開用集計情報リストの作成
            Dim result As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = New v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' Each source item is converted into a new object with no target. A Nothing item makes
            ' ConvertItem return Nothing, which is added as is. An empty source gives an empty
            ' list.
            For Each source As v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                result.Add(CTrack.ConvertItem(source, Nothing))
            Next

            Return result
        End Function

        ''' <summary>
        ''' Version53の集計情報リストをVersion30の集計情報リストにコピーします
        ''' </summary>
        ''' <param name="sourceList">集計情報リスト</param>
        ''' <param name="destList">既存の集計情報リスト</param>
        ''' <param name="intStartIndex">コピー先リストでの展開元リスト先頭項目の位置</param>
        ''' <returns>コピーを行った回数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                              ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                              ByVal intStartIndex As Integer) _
                        As Integer

            ' iMoveIndex collects the destination row indices that may be overwritten, iMoveCount
            ' counts them, and i counts the rows actually written and becomes the return value.
            Dim iMoveIndex() As Integer = Nothing
            Dim iMoveCount As Integer = 0
            Dim i As Integer = 0

            '必要なコピー位置を取得
            If intStartIndex < destList.Count Then
                ' Only rows from intStartIndex onward whose flag is Appended or Modified are
                ' collected. Example: flags Registered, Appended, Modified, Registered, Appended
                ' with intStartIndex 1 give indices 1, 2 and 4.
                For iIndex As Integer = intStartIndex To destList.Count - 1
                    If destList.Item(iIndex).EditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended _
                        OrElse destList.Item(iIndex).EditFlag = v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified Then

                        ' The array grows by one slot per match, and ReDim Preserve keeps the
                        ' indices already stored.
                        ReDim Preserve iMoveIndex(iMoveCount)
                        iMoveIndex(iMoveCount) = iIndex
                        iMoveCount += 1
                    End If
                Next

                ' If there are no writable rows, or intStartIndex is at or past destList.Count,
                ' nothing is converted and 0 is returned.
                If iMoveCount > 0 Then
                    'リストをコピー
                    For Each sourceItem As v4.DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items with any other flag are skipped and do not use up a
                        ' destination row.
                        If sourceItem.EditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended _
                            OrElse sourceItem.EditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified _
                            OrElse sourceItem.EditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended Then

                            ' Qualifying source items fill the collected rows in order. In the
                            ' example, the third qualifying item goes to row 4, a fourth stops the
                            ' loop, and 3 is returned.
                            If i >= iMoveCount Then Exit For
                            ' The existing row object is passed as the target, so its fields are
                            ' updated in place.
                            ConvertItem(sourceItem, destList(iMoveIndex(i)))
                            i += 1
                        End If
                    Next
                End If
            End If

            Return i
        End Function

        ''' <summary>
        ''' Version53の集計管理キーをVersion30の集計管理キーに変換します
        ''' </summary>
        ''' <param name="source">集計管理キー</param>
        ''' <param name="dest">集計管理キー</param>
        ''' <returns>集計管理キー</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            'パラメータのチェック
            If source Is Nothing Then
                ' A Nothing source yields Nothing rather than an empty V30 record.
                Return Nothing
            End If

            ' dest is ByVal, so an object created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.CTrackInfo
            End If

            'パラメータの設定
            With dest
                ' The tracking setting is converted into a new V30 object that replaces whatever
                ' dest held.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is left unchanged; otherwise a
                ' new counter replaces it.
                If Not (source.TrackCounter Is Nothing) Then
                    Dim i As Integer

                    'パラメータのインスタンスの生成
                    .TrackCounter = New v3.DataObjectV30.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        'パラメータ設定
                        .TotalCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list starts empty and gets one converted entry per source
                        ' entry, in the same order. The same pattern repeats below for the copy,
                        ' print, scan/fax and size lists.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add _
                                (CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'パラメータ設定
                        .CopyCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add _
                                (CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'パラメータ設定
                        .PrintCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add _
                                (CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'パラメータ設定
                        .ScanFaxCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add _
                                (CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'パラメータ設定
                        .TotalSizeCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add _
                                (CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' The edit flag is mapped between the two enum types by the shared helper rather
                ' than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Version53の集計設定をVersion30の集計設定に変換します
        ''' </summary>
        ''' <param name="source">集計設定</param>
        ''' <param name="dest">集計設定</param>
        ''' <returns>集計設定</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            'パラメータのチェック
            If dest Is Nothing Then
                ' source is read without a check, so callers must pass a non-null setting.
                ' ConvertItem passes source.TrackSetting directly.
                dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    ' The IsPrint values copied here and the IsSend value in the ColorSend block
                    ' are provisional. The function-limit block below overwrites all three.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '本体機能制限設定
                With source.FunctionLimit
                    ' If any of copy, print-send or print is "All", both colour and
                    ' black-and-white printing are enabled. This test comes first, so it wins over
                    ' "BlackOnly" in another field. Example: EnableCopy2 "BlackOnly" with
                    ' EnablePrint2 "All" gives both flags True.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        ' Reached only when no field is "All" and at least one is "BlackOnly":
                        ' black-and-white printing stays on and colour printing is off.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        ' Any other value in all three fields, including Nothing, turns both
                        ' printing flags off.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If
                    ' Colour sending depends only on fax-send and scan. "All" in either turns it
                    ' on; "BlackOnly" or any other value turns it off.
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
        ''' Version53のタイプ別カウンタをVersion30のタイプ別カウンタに変換します
        ''' </summary>
        ''' <param name="source">タイプ別カウンタ</param>
        ''' <param name="dest">タイプ別カウンタ</param>
        ''' <returns>タイプ別カウンタ</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            'パラメータのチェック
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Both fields are copied unchanged, and source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Version53のサイズ別カウンタをVersion30のサイズ別カウンタに変換します
        ''' </summary>
        ''' <param name="source">サイズ別カウンタ</param>
        ''' <param name="dest">サイズ別カウンタ</param>
        ''' <returns>サイズ別カウンタ</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            'パラメータのチェック
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Size code and count are copied unchanged. As with ConvertTypeCounter, source
                ' must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
