' Converts V50 user-auth track records into their V42 counterparts. It can either build a new V42
' collection or overwrite chosen entries of an existing one. CreateCollection and MoveCollection
' both pass each source record to ConvertItem, which fills a V42 CTrackInfo. ConvertItem hands the
' nested setting and counter objects to ConvertTrackSetting, ConvertTypeCounter and
' ConvertSizeCounter. Each Convert method takes a destination that may be Nothing: if it is, a new
' object is created; if not, the given object is written in place and returned.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV42.Common

Namespace V50toV42.UserAuth

Public Class CTrack

    ''' <summary>
    ''' CTrackInfoCollectionの生成
    ''' </summary>
    ''' <param name="sourceList">変換元CTrackInfoCollection</param>
    ''' <returns>出力先CTrackInfoCollection</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
        ' Every source entry is converted whatever its edit flag, each into a new V42 object, so
        ' the result keeps the count and order of sourceList.
        Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection
        'Insert, Update対象を変換する
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            ' A Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing is
            ' passed to Add unchanged.
            ret.Add(ConvertItem(source, Nothing))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' CTrackInfoCollectionの移送
    ''' </summary>
    ''' <param name="sourceList">変換元CTrackInfoCollection</param>
    ''' <param name="destList">変換先CTrackInfoCollection</param>
    ''' <param name="intStartIndex">変換先格納開始ポイント</param>
    ''' <returns>変換先の格納した数</returns>
    ''' <remarks>
    ''' Insert, Update のデータのみ変換
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer _
                                          ) As Integer

        Dim i As Integer
        ' Holds, in ascending order, the dest positions from intStartIndex onward whose flag is
        ' Appended or Modified. arrIndex is its length and sourcecount is how many of those slots
        ' have been filled so far.
        Dim iaryIndex() As Integer = Nothing
        Dim arrIndex As Integer = 0
        Dim sourcecount As Integer = 0
        '格納ポイント、もしくは、Insert, Update, 0が無ければ終わり
        With destList
            ' When intStartIndex is past the last dest position, nothing is converted and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                'Insert, Update のデータをカウントする
                For i = intStartIndex To .Count - 1
                    ' Only Appended and Modified entries of dest become target slots; entries with
                    ' any other flag are never overwritten.
                    Select Case CType(.Item(i), DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one element per match, and Preserve keeps the
                            ' indexes already stored.
                            ReDim Preserve iaryIndex(arrIndex)
                            iaryIndex(arrIndex) = i
                            arrIndex = arrIndex + 1
                    End Select
                Next
                'Insert, Updateのデータが有れば変換
                If (arrIndex > 0) Then
                    ' Each source entry marked Unchanged, Inserted or Updated is written, in
                    ' order, into the next collected slot. Once every slot is filled, the rest are
                    ' not written.
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                        Select Case CType(source, DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Example: with intStartIndex 1 and dest flags from position 1 of
                                ' Appended, Registered, Modified, Appended, the slots are 1, 3 and
                                ' 4. A fourth qualifying source entry ends the loop. Two
                                ' qualifying entries fill only 1 and 3, leaving 4 as it was.
                                If sourcecount >= arrIndex Then Exit For
                                ' ConvertItem writes into the existing dest object, so the entry
                                ' is overwritten in place at its position, and its EditFlag
                                ' becomes the mapped source flag.
                                ConvertItem(source, .Item(iaryIndex(sourcecount)))
                                sourcecount = sourcecount + 1
                        End Select
                    Next
                End If
            End If
        End With

        ' The count of dest entries overwritten, never more than the number of Appended or
        ' Modified slots found; 0 when no slot or no qualifying source entry exists.
        Return sourcecount
    End Function

    ''' <summary>
    ''' 個別オブジェクトの移送
    ''' </summary>
    ''' <param name="source">変換元CTrackInfo</param>
    ''' <param name="dest">変換先CTrackInfo</param>
    ''' <returns>変換先CTrackInfo</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
        Dim i As Integer
        ' A Nothing source yields Nothing and leaves dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo
        End If
        With dest
            ' TrackSetting is always rebuilt as a new object, replacing any setting a passed-in
            ' dest held. source.TrackSetting must not be Nothing, since ConvertTrackSetting reads
            ' its members directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
            ' When the source has no TrackCounter, dest's TrackCounter is not assigned, so a
            ' reused dest keeps its previous counter.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0
                    ' Each of the five counter lists is replaced by a new collection and filled
                    ' entry by entry in source order, so old entries of a reused dest are dropped.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The edit flag is translated from the V50 enumeration to the V42 one by the shared
            ' helper instead of being copied directly.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV42.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 個別オブジェクトの移送
    ''' </summary>
    ''' <param name="source">変換元CTrackSetting</param>
    ''' <param name="dest">変換先CTrackSetting</param>
    ''' <returns>変換先CTrackSetting</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

        'V2.9.1.05以降に追加
        If dest Is Nothing Then
            ' dest is ByRef, so a caller passing a variable gets the new object in that variable
            ' as well as through the return value.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' The nested limit objects are written through the instances dest already holds; none
            ' are created here.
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

            'V2.9.1.20以降に追加
            'Trackv2.0にてV4.2への適合した項目
            Dim federation As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
            ' The IsPrint values copied above are overwritten here from the V50 function limits,
            ' and All is checked before BlackOnly. For example, EnableCopy2 BlackOnly with
            ' EnableScan2 All gives both flags True. Colour off with black-and-white on results
            ' only when none of the three is All and at least one is BlackOnly. The comparisons
            ' are case-sensitive and a Nothing value matches neither string.
            If "All".Equals(federation.EnableCopy2) OrElse _
               "All".Equals(federation.EnableScan2) OrElse _
               "All".Equals(federation.EnablePrint2) Then
                '「Unlimited」時、カラー印刷可 白黒印刷 可
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
            ElseIf "BlackOnly".Equals(federation.EnableCopy2) OrElse _
               "BlackOnly".Equals(federation.EnableScan2) OrElse _
               "BlackOnly".Equals(federation.EnablePrint2) Then
                '「BwCopy」時、カラー印刷不可  白黒印刷 可
                dest.ColorPrint.IsPrint = False
                dest.BwPrint.IsPrint = True
            Else
                'カラー印刷不可  白黒印刷 不可
                dest.ColorPrint.IsPrint = False
                ' Any other combination, including all three values being Nothing, turns both
                ' colour and black-and-white printing off.
                dest.BwPrint.IsPrint = False
            End If

            'カラー送信設定は、スキャンFAX または 印刷・蓄積データ送信 にて送信が「可能」な場合は送信「可」
            If "All".Equals(federation.EnableFaxSend2) OrElse "All".Equals(federation.EnablePrintSend2) Then
                dest.ColorSend.IsSend = True
            Else
                dest.ColorSend.IsSend = False
            End If
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 個別オブジェクトの移送
    ''' </summary>
    ''' <param name="source">変換元CTypeCounter</param>
    ''' <param name="dest">変換先CTypeCounter</param>
    ''' <returns>変換先CTypeCounter</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        ' Only the counter type and count are copied. A Nothing dest is created here and, being
        ' ByRef, is also handed back through the caller's variable.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 個別オブジェクトの移送
    ''' </summary>
    ''' <param name="source">変換元CSizeCounter</param>
    ''' <param name="dest">変換先CSizeCounter</param>
    ''' <returns>変換先CSizeCounter</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter _
                                              ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        'V2.9.1.05以降に追加
        If dest Is Nothing Then
            ' Same pattern as ConvertTypeCounter, with the size code and count as the only copied
            ' fields.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
