' Converts track records from the V511s data objects into the V66 data objects, copying their
' settings, their per-type and per-size counters, their edit flags and their counter-clear flag.
' CreateCollection builds a fresh destination list, while MoveCollection writes converted items
' over chosen entries already in a destination list. Both call ConvertItem for each item.
' ConvertItem in turn uses ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. The
' methods are all Shared and keep no state of their own. IsMonochrome is passed down only so that
' ConvertTrackSetting can choose the function-limit strings.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V511stoV66.Common
Imports DataObjectV66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports DataObjectV511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV66.UserAuth
Public Class CTrack
    ''' <summary>
    ''' CTrackInfoCollectionの生成
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換先リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection _
                                            , ByVal IsMonochrome As Boolean) _
                                            As DataObjectV66.Device.UserAuth.CTrackInfoCollection

        ' Every source item becomes a new V66 object because ConvertItem is given Nothing as its
        ' destination. Source order is kept, and an empty source yields an empty collection.
        Dim destCollect As New DataObjectV66.Device.UserAuth.CTrackInfoCollection

        For Each itemList As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
            ' A source item that is Nothing makes ConvertItem return Nothing, and that Nothing is
            ' added as an entry.
            destCollect.Add(CTrack.ConvertItem(itemList, Nothing, IsMonochrome))
        Next
        Return destCollect

    End Function

    ''' <summary>
    ''' コレクションの移行
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">変換先リスト</param>
    ''' <param name="intStartIndex">変換先リストの開始インデックス</param>
    ''' <returns>変換したデータ件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection _
                                        , ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection _
                                        , ByVal intStartIndex As Integer _
                                        , ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim arrayDestEditIndex() As Integer = Nothing
        Dim editCount As Integer = 0
        Dim innerMovedIndex As Integer = 0

        With destList

            ' A start index past the last entry skips all work and returns 0. For example, with
            ' Count = 3 and intStartIndex = 3, the test 3 <= 2 fails.
            If intStartIndex <= .Count - 1 Then

                '対象要素のインデックス取得
                For i = intStartIndex To .Count - 1
                    ' Only destination entries flagged Appended or Registered become targets;
                    ' entries with any other flag are left untouched. For example, flags
                    ' [Registered, other, Appended] with start 0 give target indices {0, 2} and
                    ' editCount = 2.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The index array grows by one slot per match, so after the loop it
                            ' holds exactly editCount indices in ascending order.
                            ReDim Preserve arrayDestEditIndex(editCount)
                            arrayDestEditIndex(editCount) = i
                            editCount += 1
                    End Select
                Next

                If editCount > 0 Then
                    '要素の変換
                    For Each itemList As DataObjectV511s.Device.UserAuth.CTrackInfo In sourceList
                        ' Source items flagged Appended, Registered or Modified are taken in
                        ' order, and the k-th such item is written onto the k-th target index.
                        ' Source items with other flags are skipped and use up no target.
                        Select Case itemList.EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every target has been filled, the remaining qualifying
                                ' source items are dropped. For example, 5 qualifying sources and
                                ' 2 targets write only the first 2.
                                If innerMovedIndex >= editCount Then Exit For
                                ' ConvertItem overwrites the existing destination object in place,
                                ' so its return value is not needed here. The entry's EditFlag is
                                ' replaced by the mapped source flag.
                                CTrack.ConvertItem(itemList, .Item(arrayDestEditIndex(innerMovedIndex)), IsMonochrome)
                                innerMovedIndex += 1
                        End Select
                    Next
                End If

            End If

        End With

        ' This is the number of destination entries overwritten, which never exceeds editCount; it
        ' is 0 when there were no targets.
        Return innerMovedIndex

    End Function

    ''' <summary>
    ''' 要素の移行
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CTrackInfo _
                                        , ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo _
                                        , ByVal IsMonochrome As Boolean) _
                                        As DataObjectV66.Device.UserAuth.CTrackInfo
        Dim i As Integer
        ' A Nothing source gives back Nothing and leaves any supplied destination unchanged.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' Nothing is passed as the destination, so a new setting object always replaces
            ' whatever TrackSetting the destination held before.
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, the destination's TrackCounter is not touched. A
            ' reused destination therefore keeps its previous counters.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    'トータルカウンタ
                    i = 0
                    ' Each counter list is recreated, so any old entries are discarded. Source
                    ' counters are then copied index by index into new objects, which keeps their
                    ' order.
                    .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next i

                    'コピーカウンタ
                    .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next i

                    'プリントカウンタ
                    .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i

                    'スキャンFAXカウンタ
                    .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    'トータルサイズカウンタ
                    .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next i

                End With
            End If

            'コレクション共通
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            'その他
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' This is either the caller's object, now updated, or the new one created above.
        Return dest

    End Function
    ''' <summary>
    ''' Because dest is ByRef, a new object created here is also assigned back to the caller's
    ''' variable. Plain fields are copied directly, while the nested limit blocks are written into
    ''' the sub-objects dest already owns rather than replaced.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            '申請情報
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
            ' The three Enable*2 strings for copy, print and print-send are derived from the old
            ' colour and black-and-white print permissions, since the source has no direct
            ' equivalent.
            With .FunctionLimit
                If Not IsMonochrome Then
                    ' In effect, ColorPrint.IsPrint = True gives "All" whatever BwPrint says. Only
                    ' BW-only gives "BlackOnly", and neither gives "Off". For example, Color =
                    ' False with Bw = True yields "BlackOnly" for all three.
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"

                    End If

                    ' Fax send and scan follow ColorSend.IsSend alone: True gives "All" and False
                    ' gives "BlackOnly", so these two are never set to "Off".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    '旧絞り込みがない場合は無制限
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    ' On a monochrome device the print permissions are ignored, but fax send and
                    ' scan still use the same ColorSend rule as the colour branch.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With
            ' Both custom patterns are always turned off because nothing in the source maps to
            ' them.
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
    ''' 要素の移行
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter _
                                    , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
                                    As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

        ' A supplied destination is reused and only its type and count are overwritten;
        ' ConvertItem always passes Nothing, so each counter there is a new object.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With
        Return dest

    End Function

    ''' <summary>
    ''' 要素の移行
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter _
                                    , ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
                                    As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters are copied the same way: the size code and count are set on a new or
        ' reused object.
        If dest Is Nothing Then
            dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With
        Return dest

    End Function

End Class
End Namespace
