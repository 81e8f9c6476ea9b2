' Converts user-auth track records from the V612 data objects into their V72 counterparts.
' CreateCollection builds a new V72 collection from every source item. MoveCollection instead
' overwrites existing V72 items flagged Modified or Deleted, pairing them by order with source
' items flagged Registered, Appended or Modified. Both paths go through ConvertItem, which
' rebuilds the track setting through ConvertTrackSetting and each counter list through
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down unchanged and
' only matters in ConvertTrackSetting, where it turns "BlackOnly" function limits into "All".
Imports CTrackV612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports CTrackV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports CTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
Imports CTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
Imports CSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

Namespace V612toV72.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so no state is kept between calls and the methods
    ''' can be called in any order.
    ''' </summary>
    Public Class CTrack
        '----------------------------------------------------------------------------------
        ' NAME       CreateCollection
        ' PURPOSE    CTrackInfoCollectionの生成
        '----------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As CTrackV612.CTrackInfoCollection, _
                                                ByVal IsMonochrome As Boolean) As CTrackV72.CTrackInfoCollection
            ' A fresh destination collection is built on every call, so nothing from an earlier
            ' conversion is reused.
            Dim destList As New CTrackV72.CTrackInfoCollection
            Dim item As CTrackV612.CTrackInfo

            ' 取得変換処理
            For Each item In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new object. A
                ' Nothing source item makes ConvertItem return Nothing, and that result is added
                ' as it is. Source order is kept.
                destList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next

            ' The returned collection has one entry per source item.
            Return destList

        End Function

        '----------------------------------------------------------------------------------
        ' NAME       MoveCollection
        ' PURPOSE    コレクション間のCTrackInfoのコピーとデータ変換
        ' ARGUMENT   intStartIndex：コピーを開始するコレクション内の位置
        '----------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As CTrackV612.CTrackInfoCollection, _
                                              ByRef destList As CTrackV72.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim item As CTrackV612.CTrackInfo
            ' Holds the destination positions found by the scan below. It starts as Nothing and
            ' grows by one slot for each match.
            Dim tmpList() As Integer = Nothing
            ' Number of destination positions recorded in tmpList, which is also the next free
            ' slot in it.
            Dim index As Integer = 0
            ' Number of destination items actually overwritten. It doubles as the cursor into
            ' tmpList and is the function's result.
            Dim copyIndex As Integer = 0

            ' 編集フラグが「更新」「削除」のデータ位置を抽出する
            Dim i As Integer
            ' destList is ByRef, but only its items are changed, never the reference itself.
            With destList
                ' Scanning only runs when intStartIndex is at or before the last position. An empty
                ' destList (Count - 1 = -1), or a start index past the last item, leaves
                ' destList untouched and returns 0.
                If (intStartIndex < .Count) Then
                    ' For example, with intStartIndex 1 and destination flags Modified,
                    ' Registered, Deleted, Modified, position 0 is skipped and tmpList becomes {2,
                    ' 3} with index 2.
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve keeps the positions already stored while adding
                                ' one more slot.
                                ReDim Preserve tmpList(index)
                                tmpList(index) = i
                                index += 1
                        End Select
                    Next

                    ' 抽出した編集データを更新する
                    If (index > 0) Then
                        ' The source is always scanned from its first item, whatever intStartIndex
                        ' is. Source items with any other flag consume no slot.
                        For Each item In sourceList
                            '新規追加削除中以外
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The i-th qualifying source item overwrites the i-th
                                    ' extracted slot, pairing by order, not by TrackID. Once
                                    ' every extracted slot is filled, the remaining qualifying
                                    ' source items are not moved. The returned ConvertItem value
                                    ' is not needed because the existing destination object is
                                    ' changed in place.
                                    If copyIndex >= index Then Exit For
                                    ConvertItem(item, .Item(tmpList(copyIndex)), IsMonochrome)
                                    copyIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is at most the number of extracted slots and at most the number of
            ' qualifying source items. Continuing the example with three qualifying source items,
            ' it returns 2 and the third source item is not used.
            Return copyIndex

        End Function

        '----------------------------------------------------------------------------------
        ' NAME       ConvertItem
        ' PURPOSE    CTrackInfoの変換処理
        ' ARGUMENT   source：変換元のデータ（変換元）
        '            dest：変換先のデータ（NULLの場合は新規作成）
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As CTrackV612.CTrackInfo, _
                                           ByVal dest As CTrackV72.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As CTrackV72.CTrackInfo
            ' ソースの取得データがない場合
            If (source Is Nothing) Then Return Nothing

            ' 情報取得時の新規オブジェクト作成
            If (dest Is Nothing) Then
                ' When a destination is supplied, the same object is updated and returned, so
                ' callers holding it see the new values.
                dest = New CTrackV72.CTrackInfo
            End If

            With dest
                ' Nothing is passed, so a new setting object always replaces dest's old one.
                ' ConvertTrackSetting reads source fields without a Nothing check, so
                ' source.TrackSetting must be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left as it was. A reused
                ' destination therefore keeps its previous counter.
                If (Not (source.TrackCounter Is Nothing)) Then
                    ' A new counter object is assigned, so the old counter lists are replaced
                    ' rather than merged.
                    .TrackCounter = New CTrackV72.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Total COunter
                        .TotalCounterList = New CTrackV72.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt in source order, and an empty source list gives an
                        ' empty list. Every source list is read through Count, so none may be
                        ' Nothing.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        ' Copy Counter
                        .CopyCounterList = New CTrackV72.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        ' Print Counter
                        .PrintCounterList = New CTrackV72.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        ' ScanFax COunter
                        .ScanFaxCounterList = New CTrackV72.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Total Size COunter
                        .TotalSizeCounterList = New CTrackV72.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Size counters are converted through ConvertSizeCounter, which copies
                            ' SizeCode and Count instead of CounterType.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The V612 edit flag is mapped to the V72 enum through Common.CCommon.GetEditFlag
                ' rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns either the caller's object or the newly created one.
            Return dest
        End Function

        '----------------------------------------------------------------------------------
        ' NAME       ConvertTrackSetting
        ' PURPOSE    ConvertTrackSettingの変換処理
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackV612.Parameter.CTrackSetting, _
                                                   ByRef dest As CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As CTrackSetting
            ' コピー先がNothingなら生成する
            If (dest Is Nothing) Then
                ' dest is ByRef, so a newly created object is also written back to the caller's
                ' variable. ConvertItem passes a literal Nothing, so it always gets a new object.
                dest = New CTrackSetting
            End If

            With dest
                ' The scalar fields are copied unchanged. source is dereferenced here without a
                ' check, so it must not be Nothing.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' 総印刷数
                With .TotalPrint
                    ' The sub-objects of dest, such as TotalPrint, BwPrint and FunctionLimit, are
                    ' written into through With rather than assigned. They must already exist on
                    ' dest, and the same holds for the matching parts of source.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' 白黒印刷数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' カラー印刷数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' カラー送信数
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' ボックス数
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' 使用機能制限
                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

                    ' ★ｽﾓｰﾙｱｸｾｽﾓﾊﾞｲﾙ対応 -----------------------------------------------------------------------------------Start
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    ' ★ｽﾓｰﾙｱｸｾｽﾓﾊﾞｲﾙ対応 -----------------------------------------------------------------------------------End
                    ' ★ﾛｸﾞｲﾝﾕｰｻﾞー認証対応 -----------------------------------------------------------------------------------Start
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' ★ﾛｸﾞｲﾝﾕｰｻﾞー認証対応 -----------------------------------------------------------------------------------End
                    ' SecurePrint対応：使用機能制限のファイルアップロード使用可否フラグ
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    ' USBファイル削除対応：使用機能制限のファイルダウンロード使用可否フラグ
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' For example, with IsMonochrome True and EnableCopy2 "BlackOnly", the result
                    ' is "All". Any other value, and every value when IsMonochrome is False, is
                    ' copied unchanged. Scan and fax-send limits below are copied regardless of
                    ' IsMonochrome.
                    If Not IsMonochrome Then
                        ' ﾓﾉｸﾛ以外はそのままコピー
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' ﾓﾉｸﾛの場合、黒のみ(BlackOnly)はAll扱いとする
                        ' コピー
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        ' プリント
                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        ' プリントファイル送信
                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' スキャン
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' ファックス送信
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            ' The same object that was written back through the ByRef parameter is returned.
            Return dest
        End Function


        '----------------------------------------------------------------------------------
        ' NAME       ConvertTypeCounter
        ' PURPOSE    CTypeCounterの変換処理
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As CTrackV612.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            ' A new counter is created only when none is passed in, and because dest is ByRef, the
            ' new object also reaches the caller. source is read without a Nothing check.
            If (dest Is Nothing) Then dest = New CTypeCounter

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------
        ' NAME       ConvertSizeCounter
        ' PURPOSE    CSizeCounterの変換処理
        '----------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As CTrackV612.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            ' Works the same way as ConvertTypeCounter: a new object is created when dest is
            ' Nothing, and source must be set.
            If (dest Is Nothing) Then dest = New CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ' Returns the same object that dest now refers to.
            Return dest
        End Function

    End Class
End Namespace
