' Converts user-authentication track records from the V32 data objects into their V65
' counterparts, including each track's settings and its usage counters. CreateCollection builds a
' new V65 collection with one converted entry per source entry. MoveCollection writes converted
' source entries over existing V65 entries that are flagged as appended or modified, starting at a
' given index. Both go through ConvertItem, which hands the settings to ConvertTrackSetting and
' each counter element to ConvertTypeCounter or ConvertSizeCounter. The settings conversion also
' derives the V65 function-limit values from the V32 print and send permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter


Namespace V32toV65.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' データコピー(検索時のコレクション作成用)
        ''' </summary>
        ''' <param name="sourceList">コピー元オブジェクト</param>
        ''' <returns>コピーされたオブジェクト</returns>        
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

            '(1) 変数定義
            Dim destList As New CTrackInfoCollection()

            '(2) オブジェクトコピー
            ' ・DataObjectV02の項目を設定する
            ' ・変換する必要があるものは変換する
            ' 以下対應表に準する
            For Each wkSource As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new record. A
                ' Nothing entry in the source list gives a Nothing entry here, so the output keeps
                ' the source count and order.
                destList.Add(ConvertItem(wkSource, Nothing))
            Next

            '(8) 返り値設定
            Return destList

        End Function

        ''' <summary>
        ''' データコピー(基本は全件上書きだが、追加・更新・削除ID管理テーブルの内容に応じて、検索時に取得したコレクションの内容を書き換える)
        ''' </summary>
        ''' <param name="sourceList">コピー元オブジェクト</param>
        ''' <param name="destList">コピー先オブジェクト</param>
        ''' <returns>コピーされたオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                             ) As Integer
            '(1) 変数定義
            Dim intTargetIndex As Integer
            ' Indices into destList of the entries that may be overwritten, in ascending order; it
            ' stays Nothing when none qualify.
            Dim TargetArray() As Integer = Nothing
            ' Number of indices stored in TargetArray, which is also the next free slot in it.
            Dim iTargetIndex As Integer = 0
            ' Number of destination entries overwritten so far; it is also the position in
            ' TargetArray of the next slot to fill, and the return value.
            Dim iCount As Integer = 0

            '(2-1) 既存データの更新チェック
            ' ・検索時の取得結果とcreate/update受付時に指定された削除/更新IDを突き合わせて、該当するものにはフラグを立てる
            ' ・EditFlagのONの項目をTargetArrayに退避する
            With destList
                ' When intStartIndex is past the last entry, including when destList is empty,
                ' nothing is scanned or copied and the method returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intTargetIndex = intStartIndex To .Count - 1
                        Select Case .Item(intTargetIndex).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Modified
                                ' The array grows by one slot for each qualifying entry and keeps
                                ' the indices already stored.
                                ReDim Preserve TargetArray(iTargetIndex)
                                TargetArray(iTargetIndex) = intTargetIndex
                                iTargetIndex += 1
                        End Select
                    Next

                    '(2-2) データコピー
                    '　　検索時に取得したデータをcreate/updateコマンドの要求に基づいて、書き換える
                    If iTargetIndex > 0 Then
                        ' Pairing is purely positional: the n-th qualifying source entry
                        ' overwrites the n-th flagged destination entry, with no ID comparison.
                        ' For example, take five destination entries, intStartIndex 2, and flags
                        ' Modified, unchanged and Appended at indices 2 to 4. TargetArray becomes
                        ' {2, 4}. If three source entries qualify, the first two land at indices 2
                        ' and 4, the third hits Exit For, and the method returns 2.
                        For Each wkSource As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                            Select Case wkSource.EditFlag
                                ' Source entries with any other edit flag are skipped and use up
                                ' no destination slot. Registered counts here, although it does
                                ' not mark a destination slot in the scan above.
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified

                                    '検索時の取得したオブジェクトcreate/updateコマンドの書き換え
                                    If iCount >= iTargetIndex Then Exit For
                                    ' ConvertItem fills the existing object in place, so the entry
                                    ' inside destList is updated without being replaced in the
                                    ' collection. Its edit flag is also reset from the source
                                    ' entry.
                                    CTrack.ConvertItem(wkSource, .Item(TargetArray(iCount)))
                                    iCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            '(8) 返り値設定
            Return iCount

        End Function

        ''' <summary>
        ''' Trackのコピー
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

            '(1) 変数定義
            Dim i As Integer

            '(2) コピー
            If source Is Nothing Then
                ' A missing source gives Nothing even when a destination was supplied, and that
                ' destination is left untouched.
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CTrackInfo()
            End If

            ' The settings are always rebuilt as a new object because Nothing is passed as their
            ' destination. On an existing dest, the old settings object is replaced rather than
            ' updated.
            With dest

                'Trackコピー
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                'Trackコピー
                If (source.TrackCounter IsNot Nothing) Then

                    ' A new counter object replaces any existing one. When the source has no
                    ' counters, the destination keeps the counters it already had, or none for a
                    ' newly created record.
                    .TrackCounter = New CTrackCounter()

                    With .TrackCounter
                        'ID
                        .TrackID = source.TrackCounter.TrackID

                        'Type
                        .TrackType = source.TrackCounter.TrackType

                        '総枚数
                        i = 0
                        ' Each counter list is rebuilt from scratch, with one converted element
                        ' per source element in the same order. The source lists are read without
                        ' a null check, so they must exist whenever TrackCounter does.
                        .TotalCounterList = New CTypeCounterCollection

                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'コピー枚数
                        .CopyCounterList = New CTypeCounterCollection

                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'プリントカウンター
                        .PrintCounterList = New CTypeCounterCollection

                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'スキャン送信・FAXカウンター
                        .ScanFaxCounterList = New CTypeCounterCollection

                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        'ページ数
                        .TotalSizeCounterList = New CSizeCounterCollection

                        ' Page counts are kept per paper size, so they use the size-counter
                        ' conversion instead of the type-counter one.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                '基本情報
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Copied as it is, with no conversion.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' When a destination was passed in, this is that same object, so callers may ignore
            ' the return value in that case.
            Return dest
        End Function

        ''' <summary>
        ''' TrackSetting情報のコピー
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>        
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>CTrackSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            '(2) コピー
            If dest Is Nothing Then
                ' Because dest is ByRef, a newly created settings object is also stored back into
                ' the caller's variable.
                dest = New CTrackSetting()
            End If

            ' The nested groups below are written into the destination's existing sub-objects and
            ' read from the source's, so both must be non-null. No sub-object is created here.
            With dest

                'DataObjectV02基本情報
                ' Track基本情報部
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

                With .FunctionLimit
                    ' The three print-related permissions follow one rule. Colour printing allowed
                    ' gives All whatever the black-and-white flag says, black-and-white only gives
                    ' BlackOnly, and neither gives Off. For example, ColorPrint.IsPrint True with
                    ' BwPrint.IsPrint False yields "All" for copy, print-send and print.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Values are stored as the enum member name that ToString produces, for
                        ' example "All", not as numbers.
                        .EnableCopy2 = EEnablePrint.All.ToString
                        .EnablePrintSend2 = EEnablePrint.All.ToString
                        .EnablePrint2 = EEnablePrint.All.ToString
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = EEnablePrint.BlackOnly.ToString
                        .EnablePrintSend2 = EEnablePrint.BlackOnly.ToString
                        .EnablePrint2 = EEnablePrint.BlackOnly.ToString
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = EEnablePrint.All.ToString
                        .EnablePrintSend2 = EEnablePrint.All.ToString
                        .EnablePrint2 = EEnablePrint.All.ToString
                    Else
                        .EnableCopy2 = EEnablePrint.Off.ToString
                        .EnablePrintSend2 = EEnablePrint.Off.ToString
                        .EnablePrint2 = EEnablePrint.Off.ToString
                    End If

                    ' Send permissions never become Off. Colour sending allowed gives All for fax
                    ' send and scan; otherwise both get BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = EEnablePrint.All.ToString
                        .EnableScan2 = EEnablePrint.All.ToString
                    Else
                        .EnableFaxSend2 = EEnablePrint.BlackOnly.ToString
                        .EnableScan2 = EEnablePrint.BlackOnly.ToString
                    End If
                End With

                ' Custom patterns are always disabled, whatever the source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            '(7) 返り値設定
            Return dest
        End Function


        ''' <summary>
        ''' TypeCounter情報のコピー
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>        
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>CTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            '(2) コピー
            If dest Is Nothing Then
                ' As in the other converters, a ByRef dest that is Nothing is replaced by a new
                ' object that the caller also sees.
                dest = New CTypeCounter()
            End If

            With dest
                ' Only the counter type and count are carried over, and source must not be
                ' Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            '(7) 返り値設定
            Return dest

        End Function


        ''' <summary>
        ''' SizeCounter情報のコピー
        ''' </summary>
        ''' <param name="source">コピー元オブジェクト</param>        
        ''' <param name="dest">コピー先オブジェクト</param>
        ''' <returns>CSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            '(2) コピー
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                ' Only the size code and count are carried over, and source must not be Nothing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            '(7) 返り値設定
            Return dest


        End Function

    End Class
End Namespace
