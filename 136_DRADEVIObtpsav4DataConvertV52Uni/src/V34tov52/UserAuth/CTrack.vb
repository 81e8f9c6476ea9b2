' Converts user-auth track information from the V34 data objects to the V52 data objects.
' CreateCollection builds a new V52 collection by converting every source entry. MoveCollection
' instead overwrites existing V52 entries: it takes those at or after a start index flagged
' Modified or Deleted and fills them, in order, from the source entries flagged Appended, Modified
' or Deleted. Both routes go through ConvertItem, which copies settings through
' ConvertTrackSetting and counters through ConvertTypeCounter and ConvertSizeCounter, then maps
' the edit flag through Common.CCommon.GetEditFlag.
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports SourceUserAuth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports SourceParameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports SourceCommon = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V34tov52.UserAuth

    Public Class CTrack

#Region "追加"
        ''' <summary>
        ''' 振分機能情報コレクション(Add)
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <returns>コピー先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SourceUserAuth.CTrackInfoCollection) As DestUserAuth.CTrackInfoCollection
            ' The result keeps source order, one entry per source item. An empty source gives an
            ' empty collection, and a Nothing source item adds a Nothing entry, because
            ' ConvertItem returns Nothing for it.
            Dim destList As New DestUserAuth.CTrackInfoCollection
            Dim source As SourceUserAuth.CTrackInfo
            For Each source In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V52 item
                ' for each source entry.
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function
#End Region

#Region "移動"
        ''' <summary>
        ''' 振分機能情報コレクション(Move)
        ''' </summary>
        ''' <param name="sourceList">コピー元コレクション</param>
        ''' <param name="destList">コピー先コレクション</param>
        ''' <param name="intStartIndex">コピー先のコピー開始位置</param>
        ''' <returns>削除対象ユーザ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SourceUserAuth.CTrackInfoCollection, ByRef destList As DestUserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim intCnt As Integer = 0
            ' aryIndex grows by one slot per collected index through ReDim Preserve and stays
            ' Nothing when none is found, which is why intCnt is checked before aryIndex is read.
            Dim aryIndex() As Integer = Nothing
            Dim intDelCnt As Integer = 0

            With destList
                ' Reuse only happens when an entry lies at or after intStartIndex. With Count 5,
                ' intStartIndex must be 4 or less; otherwise nothing is overwritten and 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then
                    ' Indices are collected in ascending order, and entries with any other flag
                    ' are left as they are. For example, with Count 5, intStartIndex 2 and flags
                    ' Modified, another flag, Deleted at 2, 3 and 4, aryIndex becomes {2, 4} and
                    ' intCnt becomes 2.
                    For i = intStartIndex To .Count - 1
                        ' 削除対象インデックスを格納する
                        Select Case .Item(i).EditFlag
                            Case DestCommon.CEnumDefine.EEditFlag.Modified, DestCommon.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve aryIndex(intCnt)
                                aryIndex(intCnt) = i
                                intCnt += 1
                            Case Else
                                Continue For
                        End Select
                    Next
                    If intCnt > 0 Then
                        Dim source As SourceUserAuth.CTrackInfo
                        ' Each source entry flagged Add, Update or Delete takes the next collected
                        ' slot in order while slots remain, so the first such entry lands in the lowest collected
                        ' index. Entries with any other flag consume no slot.
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case SourceCommon.CEnumDefine.EEditFlag.Appended, SourceCommon.CEnumDefine.EEditFlag.Modified, SourceCommon.CEnumDefine.EEditFlag.Deleted
                                    ' Once every collected slot has been filled, the remaining
                                    ' source entries are dropped rather than appended. With
                                    ' aryIndex {2, 4} and three qualifying source entries, the
                                    ' first goes to index 2, the second to index 4, the third is
                                    ' skipped, and 2 is returned.
                                    If intDelCnt >= intCnt Then Exit For
                                    ' ConvertItem fills the object already stored at that index in
                                    ' place, so its return value is not needed and the
                                    ' collection's Count does not change. destList is ByRef, but
                                    ' the reference itself is never reassigned here.
                                    ConvertItem(source, .Item(aryIndex(intDelCnt)))
                                    intDelCnt += 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of overwritten entries. It is at most intCnt, and it is 0
            ' when intStartIndex is past the end or no Modified or Deleted entry was found.
            Return intDelCnt
        End Function
#End Region

        ''' <summary>
        ''' 振分機能情報変換処理
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SourceUserAuth.CTrackInfo, ByVal dest As DestUserAuth.CTrackInfo) As DestUserAuth.CTrackInfo
            ' A Nothing source yields Nothing and leaves any given destination untouched.
            If source Is Nothing Then Return Nothing

            ' MoveCollection passes an existing entry here so that its fields are overwritten in
            ' place; CreateCollection passes Nothing to get a new item.
            If dest Is Nothing Then dest = New DestUserAuth.CTrackInfo

            With dest
                ' Nothing is passed, so TrackSetting is always replaced by a newly built object
                ' rather than filled into the one dest already holds.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, TrackCounter is not assigned, so a reused entry
                ' keeps its previous counter object.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intTotalCounterCount As Integer = 0
                        ' Each of the five counter lists is rebuilt from scratch, and its elements
                        ' are converted one by one in index order; an empty source list gives an
                        ' empty destination list.
                        .TotalCounterList = New DestParameter.CTypeCounterCollection
                        For intTotalCounterCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intTotalCounterCount), Nothing))
                        Next
                        Dim intCopyCounterCount As Integer = 0
                        .CopyCounterList = New DestParameter.CTypeCounterCollection
                        For intCopyCounterCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCopyCounterCount), Nothing))
                        Next
                        Dim intPrintCounterCount As Integer = 0
                        .PrintCounterList = New DestParameter.CTypeCounterCollection
                        For intPrintCounterCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intPrintCounterCount), Nothing))
                        Next
                        Dim intScanFaxCounterCount As Integer = 0
                        .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                        For intScanFaxCounterCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intScanFaxCounterCount), Nothing))
                        Next
                        Dim intTotalSizeCounterCount As Integer = 0
                        .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                        For intTotalSizeCounterCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intTotalSizeCounterCount), Nothing))
                        Next
                    End With
                End If
                ' The V34 edit flag is translated to the V52 enumeration through the shared
                ' Common.CCommon.GetEditFlag helper rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' カウンタ制限情報変換処理
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As SourceParameter.CTrackSetting, ByRef dest As DestParameter.CTrackSetting) As DestParameter.CTrackSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object in
            ' that variable as well as in the return value.
            If dest Is Nothing Then dest = New DestParameter.CTrackSetting

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' Limit settings are copied member by member into dest's own nested objects, whose
                ' instances are not replaced.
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
                    ' Copy, scan and print permissions are derived from the two V34 print flags,
                    ' and colour permission wins. If ColorPrint.IsPrint is True, all three become
                    ' "All" whatever BwPrint says. If only BwPrint.IsPrint is True, they become
                    ' "BlackOnly". If neither is True, they become "Off". For example,
                    ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly" for all
                    ' three.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"

                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"

                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"

                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and print send depend only on ColorSend.IsSend: "All" when it is
                    ' True, "BlackOnly" otherwise, so this path never sets them to "Off".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                End With

                ' Custom copy and scan patterns are always disabled, whatever the source holds.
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
        ''' 機能制限情報変換処理（集計単位数）
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As SourceParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
            ' Same fill-or-create pattern as ConvertTrackSetting: only CounterType and Count are
            ' copied.
            If dest Is Nothing Then dest = New DestParameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 機能制限情報変換処理（集計用紙枚数）
        ''' </summary>
        ''' <param name="source">コピー元インスタンス</param>
        ''' <param name="dest">コピー先インスタンス</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As SourceParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
            ' Paper-size counters copy SizeCode and Count; like the other converters, this one
            ' reuses a given destination or creates one when it is Nothing.
            If dest Is Nothing Then dest = New DestParameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
