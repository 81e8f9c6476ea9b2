' Converts user-authentication track records from the V42 data objects to the V521 data objects.
' CreateCollection builds a new V521 list by passing each source entry to ConvertItem.
' MoveCollection instead writes converted source entries over existing destination entries flagged
' as appended or modified, starting at a given index. ConvertItem is the per-record step: it
' rebuilds the track setting through ConvertTrackSetting and the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, then maps the edit flag. The monochrome flag passes
' unchanged down to ConvertTrackSetting, where it decides how the V42 print and send permissions
' become V521 function limits.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V42toV521.UserAuth
    ''' <summary>
    ''' トラック Inf変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

#Region "一覧作成"
        ''' <summary>
        ''' トラック Listからの作成
        ''' </summary>
        ''' <param name="sourceList">トラック Listデータ</param>
        ''' <returns>UserAuthオブジェクト一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfoCollection
            ' The result has one entry per source entry, in source order, and an empty source
            ' gives an empty collection. A source entry that is Nothing adds Nothing, since
            ' ConvertItem returns Nothing for it.
            Dim retValue As New DataObjectV521.Device.UserAuth.CTrackInfoCollection

            For Each srcInfo As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new V521 record rather than
                ' overwrite an existing one.
                retValue.Add(ConvertItem(srcInfo, Nothing, IsMonochrome))
            Next

            Return retValue
        End Function

        ''' <summary>
        '''トラック Listの移動
        ''' </summary>
        ''' <param name="sourceList">トラック Listデータ</param>
        ''' <param name="destList">移動先トラック Listデータ</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>移動数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                                                     ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                                     ByRef destList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                                     ByVal intStartIndex As Integer, _
                                                     ByVal IsMonochrome As Boolean _
                                                     ) As Integer
            '作業用変数宣言
            Dim intIndex As Integer                   'For用
            ' Ends as the count of reserved destination slots and is the upper bound for intCnt in
            ' the copy loop.
            Dim intIndex2 As Integer                  '予約数記憶用
            ' Holds the destination indices that may be overwritten, in ascending order. It stays
            ' Nothing when no slot qualifies, which the intIndex2 > 0 test guards against.
            Dim intReserveIndex() As Integer = Nothing '更新予定インデックス配列
            Dim intCnt As Integer
            intIndex2 = 0
            ' Nothing is done and 0 is returned unless intStartIndex is at most the last index of
            ' destList. With a 5-entry list, a start of 5 or more skips all the work.
            intCnt = 0

            '追加・変更・無変更 対象インデックスを控える
            If intStartIndex <= (destList.Count - 1) Then
                ' Example: destination flags Registered, Appended, Modified, Appended with a start
                ' of 1 reserve indices 1, 2 and 3. Index 0 lies outside the scan, and a Registered
                ' entry inside it would be skipped.
                For intIndex = intStartIndex To destList.Count - 1
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                            '追加
                        Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            '更新 Break
                        Case Else
                            Continue For  '無変更 発生しない
                    End Select
                    ' Grows the array by one element per reserved index, keeping the indices
                    ' already stored.
                    ReDim Preserve intReserveIndex(intIndex2)
                    intReserveIndex(intIndex2) = intIndex             'インデックス記憶
                    intIndex2 += 1                                    '予約配列インデックスカウントアップ
                Next

                '予約分 コピーリスト用クラス設定
                If intIndex2 > 0 Then
                    ' Continuing the example, take a source of Modified, an entry with another
                    ' flag, Registered, Appended, Modified. It writes source 0, 2 and 3 into
                    ' destination 1, 2 and 3. The final Modified entry reaches the Exit For check
                    ' with intCnt at 3, and the method returns 3. Destination entries that were
                    ' not reserved are never touched.
                    For Each srcInfo As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                        'EditFlagにより処理を分ける
                        Select Case srcInfo.EditFlag
                            ' Each source entry flagged Update_, Add_ or NoChange_ takes the next
                            ' reserved slot, while other flags are skipped and use no slot. Once the
                            ' reserved slots are used up, the remaining entries are not written.
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                         DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                '更新・変更 Move
                                If intCnt >= intIndex2 Then Exit For
                                ' The return value is discarded because ConvertItem writes into
                                ' the destination object itself. The reference held in destList
                                ' stays the same, so the list needs no reassignment.
                                ConvertItem(srcInfo, destList(intReserveIndex(intCnt)), IsMonochrome)
                                intCnt += 1  '更新済数カウントアップ
                        End Select
                    Next
                End If
            End If

            '終了処理
            Return intCnt
        End Function
#End Region

#Region "単一インスタンスコピー"
        ''' <summary>
        '''トラック Listオブジェクトのコピー
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス　Nullable</param>
        ''' <returns>コピー先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV521.Device.UserAuth.CTrackInfo, ByVal IsMonochorme As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing without creating or changing dest.
            If source Is Nothing Then Return Nothing
            ' When dest is given, its fields are overwritten in place, which is what
            ' MoveCollection depends on.
            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.CTrackInfo

            Dim ii As Integer

            With dest
                ' Nothing is passed as dest, so the record always receives a new CTrackSetting and
                ' any setting object it held before is replaced. source.TrackSetting is used
                ' without a Nothing check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)
                ' When the source has no counter, the destination keeps whatever TrackCounter it
                ' already had; otherwise a new counter replaces it.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ii = 0
                        ' Each of the five lists is rebuilt as a new collection and filled item by
                        ' item in source order, so an existing destination list is never merged.
                        ' Every source list must be non-Nothing, since its Count is read.
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(ii), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(ii), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(ii), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(ii), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ii = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(ii), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated through CCommon.GetEditFlag rather than assigned,
                ' because the V42 and V521 flags are separate enum types.
                .EditFlag = DataConvertV521.UnityToUnity.V42toV521.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' トラック設定コピー
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス　Nullable</param>
        ''' <returns>コピー先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a newly created setting is also stored in the caller's
            ' variable. source and its nested objects are read without Nothing checks.
            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.Parameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType

                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop

                ' These With blocks write into sub-objects that dest already holds rather than
                ' creating new ones.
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


                ' In the colour case, copy, scan and print follow the two print flags. Colour
                ' allowed gives All whatever the black-and-white flag, only black-and-white
                ' allowed gives BlackOnly, and neither gives Off. For example, ColorPrint.IsPrint
                ' False with BwPrint.IsPrint True sets all three to BlackOnly.
                With .FunctionLimit
                    '新規追加の現行バージョンでの無効化　対応 2011/04/20
                    If IsMonochrome = False Then
                        'フルカラー設定から Copy
                        If source.ColorPrint.IsPrint = True AndAlso _
                            source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso _
                            source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint = True AndAlso _
                                    source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If

                        'フルカラー設定から Fax Send
                        'フルカラー設定から Print Send
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' In the monochrome case the grouping differs: copy, print send and print
                        ' follow BwPrint.IsPrint as All or Off, and ColorPrint is not read.
                        If source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and scan follow ColorSend.IsSend as All or BlackOnly. For
                        ' example, BwPrint.IsPrint False with ColorSend.IsSend True gives Off for
                        ' copy, print send and print, but All for fax send and scan.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If

                End With

                ' Both custom patterns are disabled for every converted track; no value from the
                ' V42 source is used for them.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        '''トラックカウンタコピー
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス　Nullable</param>
        ''' <returns>コピー先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
            ' Only CounterType and Count are copied. A ByRef dest that is Nothing gets a new
            ' counter, which is also stored in the caller's variable.
            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        '''トラックカウンタコピー
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス　Nullable</param>
        ''' <returns>コピー先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same pattern: SizeCode and Count are copied into dest,
            ' which is created when it is Nothing.
            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
