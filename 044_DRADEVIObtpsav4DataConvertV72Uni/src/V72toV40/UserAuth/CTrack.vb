' Converts track records, which hold print and send limits, per-function counters and a
' counter-clear flag, from the V72 data objects to the V40 ones. CreateCollection builds a fresh
' V40 collection, while MoveCollection writes into existing V40 entries flagged Appended or
' Modified. Both hand each record to ConvertItem. ConvertItem delegates the settings to
' ConvertTrackSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. All members are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth

Namespace V72toV40.UserAuth
''' <summary>
''' 総枚数上限・集計データ初期化回数のデータを変換する機能を定義します。
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' グループ情報コレクションを生成する
    ''' </summary>
    ''' <param name="sourceList">変換元となるデータコレクション</param>
    ''' <returns>変換後のデータコレクション</returns>
    Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection) _
    As DataObjectV40.Device.UserAuth.CTrackInfoCollection
        ' The result is always a new collection with one entry per source item, in source order. A
        ' Nothing source item makes ConvertItem return Nothing, and that value is added as its
        ' entry.
        Dim destVal As New DataObjectV40.Device.UserAuth.CTrackInfoCollection

        For Each sourceItem As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
            destVal.Add(ConvertItem(sourceItem, Nothing))
        Next
        Return destVal
    End Function

    ''' <summary>
    ''' グループ情報コレクション内のデータを移行します。
    ''' </summary>
    ''' <param name="sourceList">変換元となるデータコレクション</param>
    ''' <param name="destList">変換後のデータコレクション</param>
    ''' <returns>処理を完了したアイテムの数</returns>
    Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) _
    As Integer
        ' arrSub holds, in ascending order, the destination indices that may be overwritten. It
        ' grows by one slot per match through ReDim Preserve, and intSubCount is its length.
        Dim arrSub() As Integer = Nothing
        Dim intSubCount As Integer = 0
        ' intIndex points at the next arrSub slot to fill, and at the end it is the number of
        ' items written, which is the return value.
        Dim intIndex As Integer = 0

        ' 上書きすべきアイテムのインデックスを取得
        With destList
            ' Runs only when the start index is within the destination items. Otherwise
            ' nothing is overwritten and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For i As Integer = intStartIndex To .Count - 1
                    ' Only entries flagged Appended or Modified are targets. Entries with any
                    ' other flag at or after intStartIndex are skipped and left untouched.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrSub(intSubCount)
                            arrSub(intSubCount) = i
                            intSubCount += 1
                    End Select
                Next

                If intSubCount > 0 Then
                    ' Source items are paired with target slots by position, not by ID. For
                    ' example, with intStartIndex 2 and destination flags Appended, Registered,
                    ' Modified at indices 2 to 4, arrSub is {2, 4}. Source items flagged
                    ' Registered, then another flag, then Appended are written to indices 2 and 4,
                    ' and 2 is returned.
                    For Each sourceItem As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every target slot is used, so extra source items are
                                ' dropped. If the source runs out first, the remaining target
                                ' slots keep their old contents.
                                If intIndex >= intSubCount Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value of ConvertItem is not needed here.
                                ConvertItem(sourceItem, .Item(arrSub(intIndex)))
                                intIndex += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intIndex
    End Function

    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) _
    As DataObjectV40.Device.UserAuth.CTrackInfo

        'sourceがnullの場合、nullを返して終了
        If source Is Nothing Then
            ' A caller that passes an existing dest gets Nothing back, and that dest stays
            ' unchanged.
            Return Nothing
        End If

        'destがnullの場合、Newする
        If dest Is Nothing Then
            dest = New DataObjectV40.Device.UserAuth.CTrackInfo()
        End If

        'Convert処理
        With dest
            ' The setting is always rebuilt as a new object because Nothing is passed as dest, so
            ' any TrackSetting already on dest is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest keeps whatever TrackCounter it already had.
            ' Otherwise a new counter object replaces it.
            If Not (source.TrackCounter Is Nothing) Then
                .TrackCounter = New DataObjectV40.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'V40_CTypeCounterCollection
                    Dim intCnt As Integer = 0
                    ' Each counter list starts empty and is filled in source order, so no old
                    ' counter entry on dest survives.
                    .TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intCnt), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intCnt), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intCnt), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intCnt), Nothing))
                    Next

                    'V40_CSizeCounterCollection
                    .TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intCnt), Nothing))
                    Next

                End With
            End If

            ' The edit flag is translated by the shared helper rather than copied, since V72 and
            ' V40 each define their own EEditFlag type.
            .EditFlag = DataConvertV72.UnityToUnity.V72toV40.Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    '■ V40_CTrackSettingCollection
    Public Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) _
    As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

        'destがnullの場合、Newする
        If dest Is Nothing Then
            ' ConvertItem always passes Nothing here. Because dest is ByRef, a caller passing a
            ' variable that holds Nothing also receives the new instance in that variable.
            dest = New DataObjectV40.Device.UserAuth.Parameter.CTrackSetting()
        End If

        'Convert処理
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
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' These IsPrint values are provisional: the function-limit rules below always
                ' overwrite both BwPrint.IsPrint and ColorPrint.IsPrint.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' Likewise provisional, because the fax and scan rule below always overwrites it.
            .ColorSend.IsSend = source.ColorSend.IsSend

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            Dim functionLimit As DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
            ' Print permission comes from three V72 function-limit strings, and "All" in any of
            ' them takes priority over "BlackOnly". For example, EnableCopy2 = "BlackOnly" with
            ' EnablePrint2 = "All" sets both flags to True. Matching is case-sensitive, and a
            ' Nothing string matches neither value.
            If "All".Equals(functionLimit.EnableCopy2) OrElse "All".Equals(functionLimit.EnablePrintSend2) OrElse "All".Equals(functionLimit.EnablePrint2) Then
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(functionLimit.EnableCopy2) OrElse "BlackOnly".Equals(functionLimit.EnablePrintSend2) OrElse "BlackOnly".Equals(functionLimit.EnablePrint2) Then
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                ' Any other values, including Nothing, turn off both kinds of printing.
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = False
            End If

            ' Color sending is allowed only when fax send or scan is "All". "BlackOnly" or any
            ' other value turns it off.
            If "All".Equals(functionLimit.EnableFaxSend2) OrElse "All".Equals(functionLimit.EnableScan2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
            functionLimit = Nothing
        End With

        '処理結果を返す
        Return dest

    End Function

    '■CTypeCounter -> V40_CTypeCounter
    Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) _
    As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        'destがnullの場合、Newする
        If dest Is Nothing Then
            ' ByRef lets a caller's Nothing variable receive the created object. The counter type
            ' and count are copied unchanged.
            dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter()
        End If

        'Convert処理
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        '処理結果を返す
        Return dest

    End Function

    '■CSizeCounter -> V40_CSizeCounter
    Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) _
    As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        'destがnullの場合、Newする
        If dest Is Nothing Then
            ' Follows the same pattern as ConvertTypeCounter: dest is reused if given and created
            ' otherwise, then the size code and count are copied unchanged.
            dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter()
        End If

        'Convert処理
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        '処理結果を返す
        Return dest

    End Function 'ConvertSizeCounter

End Class
End Namespace
