' Converts user-authentication track data (settings and usage counters) from the V55 data objects
' into their V32 counterparts. CreateCollection builds a fresh V32 collection item by item, while
' MoveCollection writes converted source items into existing V32 entries whose edit flag marks
' them as appended or modified. Both go through ConvertItem, which hands the setting block to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' class holds no state; every method is Shared and works only on the objects passed in.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common
Imports V55 = DRADEVIO.bt.psa.v4
Imports V32 = DRADEVIO.bt.psa.v3

Namespace V55toV32.UserAuth
Public Class CTrack
    '*****************************************************************************
#Region "メソッド(共通)"

    ''' <summary>
    ''' コレクション全体を変換する。
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元コレクション。</param>
    ''' <returns>[OUT]変換後コレクション。</returns>
    Public Shared Function CreateCollection( _
         ByVal sourceList As V55.DataObjectV55.Device.UserAuth.CTrackInfoCollection _
        ) As V32.DataObjectV32.Device.UserAuth.CTrackInfoCollection

        ' Each source item is converted into a new V32 object because Nothing is passed as the
        ' destination, so the result keeps source order and length. A Nothing source item adds
        ' Nothing to the list.
        Dim destList As New V32.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        For Each sourceInfo As V55.DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(sourceInfo, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' コレクション内の変更されたインスタンスを変換して返す。
    ''' </summary>
    ''' <param name="sourceList">[IN]変換元コレクション。</param>
    ''' <param name="destList">[OUT]変換後コレクション。</param>
    ''' <param name="intStartIndex">[IN]within1.0*desList.Count-1　リストの操作開始インデックス。</param>
    ''' <returns>変換した要素の数。</returns>
    Public Shared Function MoveCollection( _
       ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As V32.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer _
    ) As Integer

        ' Holds the destination indexes to be overwritten, grown one slot at a time by ReDim
        ' Preserve. intChangeItemIndexLength is its used length, and intChangeItemCounter counts
        ' the slots filled so far, which is also the return value.
        Dim intChangeItemIndexList() As Integer = Nothing
        Dim ix As Integer
        Dim intChangeItemIndexLength As Integer = 0
        Dim intChangeItemCounter As Integer = 0

        '目的側の変更済み要素をチェック
        Dim sourceItem As V55.DataObjectV55.Device.UserAuth.CTrackInfo
        With destList
            ' Only runs when intStartIndex is at or below the last index. Otherwise nothing is converted
            ' and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' Only dest entries flagged Appended or Modified become target slots; all others
                ' are skipped by Continue For. Example: with start 0 and dest flags (other,
                ' Modified, Appended), the index list becomes 1, 2.
                For ix = intStartIndex To .Count - 1
                    Select Case .Item(ix).EditFlag
                        '------------------------
                        '目的の編集状態チェック
                        '------------------------
                        Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended
                            'Nop
                        Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            'Nop
                        Case Else
                            '変更されていない要素
                            Continue For
                    End Select
                    '変更された要素のインデックスの配列にセット
                    ReDim Preserve intChangeItemIndexList(intChangeItemIndexLength)
                    intChangeItemIndexList(intChangeItemIndexLength) = ix
                    intChangeItemIndexLength += 1
                Next

                If intChangeItemIndexLength > 0 Then
                    ' Source items are walked from the start of sourceList, not from
                    ' intStartIndex, and are matched to target slots purely by order. The n-th
                    ' source item flagged Registered, Appended or Modified fills the n-th slot,
                    ' and items with any other flag are skipped without using a slot.
                    For Each sourceItem In sourceList
                        ' Stops once every slot is filled. If the source has fewer qualifying
                        ' items, the remaining slots keep their old contents and the return value
                        ' is smaller than the slot count. Example: slots 1, 2 and source flags
                        ' (other, Modified, Appended, Modified) fill dest(1) and dest(2) and
                        ' return 2, leaving the last source item unconverted.
                        If intChangeItemCounter >= intChangeItemIndexLength Then Exit For
                        Select Case sourceItem.EditFlag
                            '-------------------------
                            '送信側の変更状態チェック
                            '-------------------------
                            Case V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ConvertItem writes into the existing dest object in place, so
                                ' destList is updated without replacing its entries.
                                ConvertItem(sourceItem, .Item(intChangeItemIndexList(intChangeItemCounter)))
                                intChangeItemCounter += 1
                            Case V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                                ConvertItem(sourceItem, .Item(intChangeItemIndexList(intChangeItemCounter)))
                                intChangeItemCounter += 1
                            Case V55.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                ConvertItem(sourceItem, .Item(intChangeItemIndexList(intChangeItemCounter)))
                                intChangeItemCounter += 1
                            Case Else
                        End Select
                    Next
                End If

            End If
        End With

        Return intChangeItemCounter
    End Function

    ''' <summary>
    ''' アイテムを変換する共通処理
    ''' </summary>
    ''' <param name="source">[IN]変換元アイテム</param>
    ''' <param name="dest">[OUT]変換後アイテム</param>
    ''' <returns>変換後アイテム</returns>
    Public Shared Function ConvertItem( _
        ByVal source As V55.DataObjectV55.Device.UserAuth.CTrackInfo, _
        ByVal dest As V32.DataObjectV32.Device.UserAuth.CTrackInfo _
        ) As V32.DataObjectV32.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing even when a dest was supplied, and that dest is left
        ' unchanged.
        If source Is Nothing Then Return Nothing

        ' When dest is given, its fields are overwritten in place; this is what lets
        ' MoveCollection update existing list entries.
        If dest Is Nothing Then dest = New V32.DataObjectV32.Device.UserAuth.CTrackInfo
        Dim pos As Integer

        With dest

            ' TrackSetting is always replaced by a newly built object rather than written into the
            ' existing one, because Nothing is passed as its destination.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no TrackCounter, dest.TrackCounter is not touched, so a reused
            ' dest keeps its previous counter.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter and new lists are created each time, so counters on a reused dest
                ' are discarded rather than merged. Each list keeps the source's order and length.
                .TrackCounter = New V32.DataObjectV32.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    pos = 0
                    .TotalCounterList = New V32.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For pos = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(pos), Nothing))
                    Next

                    .CopyCounterList = New V32.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For pos = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(pos), Nothing))
                    Next

                    .PrintCounterList = New V32.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For pos = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(pos), Nothing))
                    Next

                    .ScanFaxCounterList = New V32.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For pos = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(pos), Nothing))
                    Next

                    .TotalSizeCounterList = New V32.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                    For pos = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(pos), Nothing))
                    Next
                End With
            End If

            ' The edit flag is mapped from the V55 enum to the V32 one through the shared Common
            ' helper.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV32.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest
    End Function
#End Region

    '*****************************************************************************
#Region "メソッド(共通参照)"
    ''' <summary>
    ''' トラック設定項目の変換
    ''' </summary>
    ''' <param name="source">[IN]変換元アイテム</param>
    ''' <param name="dest">[OUT]変換後アイテム</param>
    ''' <returns>変換後アイテム</returns>
    Public Shared Function ConvertTrackSetting( _
        ByVal source As V55.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As V32.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting _
        ) As V32.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

        ' source is dereferenced without a check, so neither it nor its TotalPrint, BwPrint,
        ' ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit members may be Nothing.
        If dest Is Nothing Then dest = New V32.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' The nested groups on dest are filled field by field into the objects dest already
            ' holds. The objects themselves are never replaced here, so they must exist on dest.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' IsPrint copied here, and IsSend copied further down, are both overwritten below
                ' by the FunctionLimit rules, so their final values come from FunctionLimit.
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
                'Issue:589 GB520のserverとの間で通信するとボックス権限が振り分けられない
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn                'Add For bug fix 389
                .LimitValue = source.BoxNumberLimit.LimitValue          'Add For bug fix 389
            End With

            'UnityDevicesetting.xsd ver5.3 以降
            With source.FunctionLimit
                ' "All" in any of the copy, print-send or print settings wins over "BlackOnly"
                ' elsewhere. Example: EnableCopy2 "BlackOnly" with EnablePrint2 "All" sets both
                ' colour and black-and-white printing to True. "BlackOnly" alone gives colour
                ' False and black-and-white True, and any other values give both False. Comparing
                ' from the literal means a Nothing setting simply fails the test instead of
                ' throwing.
                If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True : dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False : dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False : dest.BwPrint.IsPrint = False
                End If

                ' Colour sending is allowed only when fax send or scan is "All"; any other value,
                ' such as "BlackOnly", disables it.
                If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then _
                    dest.ColorSend.IsSend = True Else dest.ColorSend.IsSend = False
            End With
        End With
        Return dest

    End Function

    ''' <summary>
    ''' 課金処理項目の変換
    ''' </summary>
    ''' <param name="source">[IN]変換元アイテム</param>
    ''' <param name="dest">[OUT]変換後アイテム</param>
    ''' <returns>変換後アイテム</returns>
    Public Shared Function ConvertTypeCounter( _
        ByVal source As V55.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As V32.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter _
        ) As V32.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        ' Creates a fresh object when dest is Nothing; because dest is ByRef, the caller's
        ' variable also receives it. ConvertItem passes a literal Nothing and uses only the return
        ' value.
        If dest Is Nothing Then dest = New V32.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' サイズカウンタの変換
    ''' </summary>
    ''' <param name="source">[IN]変換元アイテム</param>
    ''' <param name="dest">[OUT]変換後アイテム</param>
    ''' <returns>変換後アイテム</returns>
    Public Shared Function ConvertSizeCounter( _
        ByVal source As V55.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As V32.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter _
        ) As V32.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        ' Same pattern as ConvertTypeCounter: only the size code and count are carried over.
        If dest Is Nothing Then dest = New V32.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region
End Class
End Namespace
