' Converts user-auth tracking data from the V50 data objects into the V511s data objects.
' CreateCollection builds a new V511s collection by passing each V50 entry to ConvertItem.
' MoveCollection instead writes converted entries into existing destination entries, chosen by
' their edit flag. ConvertItem builds the track setting through ConvertTrackSetting, rebuilds each
' counter list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. Each field-level converter creates its destination when it is Nothing, then
' hands it back through both its ByRef parameter and its return value.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV511s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace V50toV511s.UserAuth
    ''' <summary>
    ''' [CTrack]クラスからのコンバートを扱います
    ''' </summary>
    ''' <remarks>CTrackInfoのコレクションコンバートも内包してます。</remarks>
    Public Class CTrack
        ''' <summary>
        ''' [CTrackInfoCollectionコレクション]の生成を行います
        ''' </summary>
        ''' <param name="sourceList">[CTrackInfoCollection]</param>
        ''' <returns>[CTrackInfoCollection]</returns>
        ''' <remarks>新しいコレクションの生成を行います。</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DataObjectV511s.Device.UserAuth.CTrackInfoCollection
            Dim listTmp As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection

            For Each data As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing makes ConvertItem create a fresh V511s entry. A Nothing source
                ' entry comes back as Nothing and is added as it is, so result positions follow
                ' the source order.
                listTmp.Add(ConvertItem(data, Nothing))
            Next

            'Return
            CreateCollection = listTmp
        End Function


        ''' <summary>
        ''' [CTrackInfoCollectionコレクション]の移行作業を行います。
        ''' </summary>
        ''' <param name="sourceList">移行元データコレクション</param>
        ''' <param name="destList">移行先データコレクション</param>
        ''' <param name="intStartIndex">移行先データコレクションのコピー開始インデックス</param>
        ''' <returns>コピーされた件数</returns>
        ''' <remarks>ID順に基づいて移行作業を行います。</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Holds the indices of destination entries that may receive data. It grows one element
            ' at a time with ReDim Preserve and stays Nothing when no entry qualifies.
            Dim intList() As Integer = Nothing
            Dim intCnt As Integer = 0
            Dim i As Integer
            ' Counts the converted entries and also serves as the position in intList of the next
            ' free slot, so it is the return value as well.
            Dim intResult As Integer = 0

            With destList
                '移行可能な一覧を取得
                'Nothing/追加のみ
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries from intStartIndex on that are flagged
                        ' Registered or Appended count as slots. Example: start 2 with five
                        ' entries whose flags at 2, 3 and 4 are Registered, Modified and Appended
                        ' gives intList = {2, 4} and intCnt = 2.
                        If .Item(i).EditFlag = EEditFlag.Registered OrElse _
                           .Item(i).EditFlag = EEditFlag.Appended Then
                            ReDim Preserve intList(intCnt)
                            intList(intCnt) = i
                            intCnt += 1
                        End If
                    Next
                    If intCnt > 0 Then
                        ' Source entries flagged NothingStatus, Add or Update each take the next
                        ' free slot in order. Entries with any other flag are skipped and use no
                        ' slot. If more source entries qualify than there are slots, the entries
                        ' left over once every slot is filled are not migrated.
                        For Each data As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                            Select Case data.EditFlag
                                'Nothingと追加は移行対象
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every slot is filled. With the example above, a
                                    ' third qualifying source entry ends the loop and 2 is
                                    ' returned.
                                    If intResult >= intCnt Then Exit For
                                    '移行データコレクションから移行先データコレクションにコピーを移行前のIDに書き込みます
                                    Call ConvertItem(data, .Item(intList(intResult)))
                                    intResult += 1
                            End Select
                        Next
                    End If
                End If
            End With

            'Return
            MoveCollection = intResult
        End Function


        ''' <summary>
        ''' [CTrackInfo]型の移行処理を行います
        ''' </summary>
        ''' <param name="source">移行元データ</param>
        ''' <param name="dest">移行先データインスタンス</param>
        ''' <returns>[CTrackInfo]</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV511s.Device.UserAuth.CTrackInfo) As DataObjectV511s.Device.UserAuth.CTrackInfo
            'Check Null
            If source Is Nothing Then Return Nothing

            ' Allocating here lets CreateCollection pass Nothing while MoveCollection passes an
            ' existing entry to fill.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Nothing is passed, so a new setting object always replaces any TrackSetting the
                ' destination already held.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, the destination's TrackCounter is left
                ' untouched, so an entry filled by MoveCollection keeps its previous counter.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV511s.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        ' TrackID and TrackType are copied from the counter's own fields,
                        ' separately from those in the track setting.
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intCnt As Integer = 0

                        '合計カウンタ
                        .TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is a newly created collection, so converted counters
                        ' never append to old ones. An empty source list runs the loop from 0 to
                        ' -1 and leaves the new list empty.
                        For intCnt = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCnt), Nothing))
                        Next

                        'コピーカウンタ
                        .CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCnt), Nothing))
                        Next

                        'プリントカウンタ
                        .PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCnt), Nothing))
                        Next

                        'スキャン/ファックスカウンタ
                        .ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next

                        'サイズ集計
                        .TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCnt = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next
                    End With
                End If

                ' The V50 flag is mapped to the V511s enum by CCommon.GetEditFlag rather than
                ' copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            'Return dest
            ConvertItem = dest
        End Function

        ''' <summary>
        ''' [CTrackSetting]型の移行処理を行います
        ''' </summary>
        ''' <param name="source">移行元データ</param>
        ''' <param name="dest">移行先データインスタンス</param>
        ''' <returns>[CTrackSetting]</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller's Nothing variable is also set to the new instance,
            ' besides that instance being returned.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                ' Identity, name, info and password fields are copied as they stand, with no
                ' checks or conversion.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                '合計プリント値（着せ替え）
                With .TotalPrint
                    ' TotalPrint, BwPrint and the other groups are written through the
                    ' destination's existing sub-objects, which are not allocated here.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロプリント
                With .BwPrint
                    ' The BwPrint.IsPrint and ColorPrint.IsPrint values copied here are
                    ' overwritten below by the FunctionLimit rules.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラープリント
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス保存数制限
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit and LimitOn/LimitValue pairs are copied one for
                    ' one, and nothing here relates one pair to the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '2010/06/21 [TMS機種]カラーコピーの無効化禁止仕様変更対応(TMS機種のため実施)
                With source.FunctionLimit
                    'カラープリント
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnableScan2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        'すべて利用可
                        dest.ColorPrint.IsPrint = True
                        ' Any "All" among the copy, scan and print values enables both colour and
                        ' mono printing, even if another of them is "BlackOnly". "All".Equals is a
                        ' case-sensitive match and gives False for a Nothing value.
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                           "BlackOnly".Equals(.EnableScan2) OrElse _
                           "BlackOnly".Equals(.EnablePrint2) Then
                        '[モノクロ]のみ利用可能
                        dest.ColorPrint.IsPrint = False
                        ' Reached when none of the three is "All" but one is "BlackOnly". Example:
                        ' EnableCopy2 "BlackOnly" with EnableScan2 and EnablePrint2 set to
                        ' anything else gives colour False and mono True.
                        dest.BwPrint.IsPrint = True
                    Else
                        '利用不可
                        dest.ColorPrint.IsPrint = False
                        ' Any other combination, including all three being Nothing, turns off both
                        ' colour and mono printing.
                        dest.BwPrint.IsPrint = False
                    End If

                    'カラー送信
                    '2010/07/21 merge 3.8不具合対応
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnablePrintSend2) Then
                        ' Colour sending follows only the fax-send and print-send values and is on
                        ' when either is exactly "All". The value copied from source.ColorSend
                        ' above is discarded.
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                    '2010/07/21 merge
                End With
                '2010/06/21 [TMS機種]対応
            End With

            'Return
            ConvertTrackSetting = dest
        End Function

        ''' <summary>
        ''' [CTypeCounter]クラスの移行処理を行います
        ''' </summary>
        ''' <param name="source">移行元データ</param>
        ''' <param name="dest">移行先データインスタンス</param>
        ''' <returns>[CTypeCounter]</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
            ' As with the other converters, dest is ByRef, so a Nothing passed by ConvertItem is
            ' replaced by a new instance, which is returned.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            'Return copy
            ConvertTypeCounter = dest
        End Function

        ''' <summary>
        ''' [CSizeCounter]クラスの移行処理を行います
        ''' </summary>
        ''' <param name="source">移行元データ</param>
        ''' <param name="dest">移行先データインスタンス</param>
        ''' <returns>[CSizeCounter]</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Size counters carry the size code and its count. ConvertItem calls this once per
                ' entry of TotalSizeCounterList.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            'Return copy
            ConvertSizeCounter = dest
        End Function
    End Class
End Namespace
