' Converts user-authentication track records from the V70 data objects into their V401
' counterparts. It can either build a new V401 collection or overwrite selected entries of an
' existing one. Both collection methods send each record through ConvertItem, which hands the
' setting block to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Every converter takes an optional destination: Nothing makes it allocate a
' fresh V401 object, while an existing object is overwritten in place. All members are Shared and
' keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports CTrackInfo70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo
Imports TrackSetting70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting
Imports TypeCounter70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
Imports SizeCounter70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter

Namespace V70toV401.UserAuth
    ''' <summary>
    ''' Stateless holder for the conversion routines; nothing needs to be instantiated or called in
    ''' any particular order.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Bタイプ⇒Dタイプへの変換
        ''' </summary>
        ''' <param name="sourceList">変換元（Bタイプ）</param>
        ''' <returns>変換後のリスト（Dタイプ）</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection
            ' The result keeps source order and count one to one; a Nothing entry in the source
            ' yields a Nothing entry here, because ConvertItem returns Nothing for a null source.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection()
            For Each trackInfo As CTrackInfo70 In sourceList
                destList.Add(ConvertItem(trackInfo, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' BタイプのデータをDタイプへ上書きする
        ''' </summary>
        ''' <param name="sourceList">変換元（Bタイプ）</param>
        ''' <param name="destList">変換後移動先（Dタイプ）</param>
        ''' <param name="intStartIndex">indexの開始位置</param>
        ''' <returns>移動したデータ数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            '変換先の格納場所のindex一覧
            Dim destIndex() As Integer = Nothing
            ' destCount counts slots already overwritten in the second pass, while copyCount
            ' counts writable slots found in the first.
            Dim destCount As Integer = 0
            Dim copyCount As Integer = 0
            Dim i As Integer

            ' Works in two passes: first it records which destination slots from intStartIndex
            ' onward may be overwritten, then it pours qualifying source records into those slots
            ' in order. A start index past the last element skips both passes and returns 0.
            With destList
                '開始位置が終点位置以下か？（終点位置より後ならbreakされる）
                If intStartIndex <= .Count - 1 Then
                    '◆1.データコピー
                    For i = intStartIndex To .Count - 1
                        ' Only slots flagged Registered or Modified are writable; slots with any
                        ' other flag are neither overwritten nor counted. Example: flags at
                        ' indices 0 to 4 of Registered, another, Modified, Registered, another
                        ' with intStartIndex 1 give destIndex {2, 3} and copyCount 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                '変換先の格納場所を 作成して値をセットする
                                ReDim Preserve destIndex(copyCount)
                                '変換先の格納場所をセット
                                destIndex(copyCount) = i
                                ' The array grows by one element per hit through ReDim Preserve,
                                ' so destIndex(n) holds the index of the n-th writable slot.
                                copyCount += 1
                        End Select
                    Next

                    ' With no writable slot destIndex stays Nothing, so this guard keeps the
                    ' second pass from indexing it.
                    If copyCount > 0 Then
                        For Each item As CTrackInfo70 In sourceList
                            ' Stops once every writable slot is used, so surplus source records
                            ' are dropped rather than appended; destList never changes length.
                            If destCount >= copyCount Then Exit For
                            '変換前objの編集ステータスで判別
                            Select Case item.EditFlag
                                ' Deleted source records also qualify, unlike in the destination
                                ' scan, and any other source flag is skipped without using a slot.
                                ' Continuing the example, sources flagged Modified, another,
                                ' Deleted, Registered fill slot 2 from the first and slot 3 from
                                ' the third, and the loop ends at the fourth.
                                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    'Bタイプ⇒Dタイプへの変換
                                    ConvertItem(item, .Item(destIndex(destCount)))
                                    destCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The number of overwritten slots, 2 in the example; it never exceeds copyCount.
            Return destCount
        End Function

        ''' <summary>
        ''' Bタイプ⇒Dタイプへの変換(1件分)
        ''' </summary>
        ''' <param name="source">変換元（Bタイプ）</param>
        ''' <param name="dest">変換後（Dタイプ）</param>
        ''' <returns>変換後（Dタイプ）</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) _
                                 As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo
            '■ APIの戻り値
            If (source Is Nothing) Then
                ' A null source yields Nothing and leaves any supplied dest untouched.
                Return Nothing
            Else
                If (dest Is Nothing) Then
                    ' When dest is supplied, the object itself is kept and only the fields
                    ' assigned below are replaced.
                    dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo()
                End If

                With dest
                    '◆ CTrackInfoに閉じる ---------------------------------------
                    .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                    ' Without source counters the destination's TrackCounter is left as it was;
                    ' with them it is rebuilt from scratch, discarding any previous counters.
                    If source.TrackCounter IsNot Nothing Then
                        Dim k As Integer = 0

                        .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackCounter()

                        With .TrackCounter
                            .TrackID = source.TrackCounter.TrackID
                            .TrackType = source.TrackCounter.TrackType
                            'Totalカウンタリストクラス
                            .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
                            ' Each of the five lists is recreated empty and refilled element by
                            ' element in source order; an empty source list gives an empty
                            ' destination list. The source lists are read without a null check, so
                            ' all five must exist whenever TrackCounter does.
                            For k = 0 To source.TrackCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(k), Nothing))
                            Next
                            'Copyカウンタリストクラス
                            .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For k = 0 To source.TrackCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(k), Nothing))
                            Next
                            'Printカウンタリストクラス
                            .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For k = 0 To source.TrackCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(k), Nothing))
                            Next
                            'ScanFaxカウンタリストクラス
                            .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounterCollection()
                            For k = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(k), Nothing))
                            Next
                            '用紙サイズカウンタリストクラス
                            .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounterCollection()
                            For k = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(k), Nothing))
                            Next
                        End With
                    End If

                    '■ 編集ステータス
                    .EditFlag = DataConvertV70.UnityToUnity.V70toV401.Common.CCommon.GetEditFlag(source.EditFlag)

                    '■ カウンタークリア機能
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With
                Return dest
            End If
        End Function

        ''' <summary>
        ''' Bタイプ⇒Dタイプへの変換(設定情報)
        ''' </summary>
        ''' <param name="source">Bタイプオブジェクト</param>
        ''' <param name="dest">Dタイプオブジェクト</param>
        ''' <returns>Dタイプオブジェクト</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) _
                                         As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

            ' Unlike ConvertItem, this method reads source without a check, so source must not be
            ' Nothing. Because dest is ByRef, a caller's Nothing variable is also replaced by the
            ' new object.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting()
            End If
            With dest
                ' The nested blocks below write into sub-objects of dest, so those sub-objects
                ' must already exist on it.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                '-トラック別印刷枚数制限	
                'UC_TRACK_TOTAL_NUM_ON_/OFF
                '  トータル（総印刷枚数の制限用）
                '    is_limit_on
                '    limit
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'UC_TRACK_BW_NUM_ON/OFF
                '  白黒印刷
                '    is_limit_on
                '    is_print
                '    limit
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The IsPrint values copied here are provisional: the FunctionLimit block
                    ' after this With always overwrites both, and ColorSend.IsSend as well.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'UC_TRACK_COLOR_NUM_ON/OFF
                '  カラー（フルカラー、ツインカラーの印刷枚数制限用）
                '    is_limit_on
                '    is_print
                '    limit
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'UC_TRACK_COLOR_SEND_NUM
                '  カラー送信制限
                '   is_send
                .ColorSend.IsSend = source.ColorSend.IsSend
                'UC_TRACK_LOC_CON_FLAG
                '  所在地登録個数制限
                '   number_limit_on_number
                '   _off/on
                '   limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            ' カラー送信制限、カラー印刷制限の設定を反映する
            With source.FunctionLimit
                ' The branches are tested in order, so "All" on any one of copy, print-send or
                ' print wins over "BlackOnly" on another. Example: EnableCopy2 "BlackOnly" with
                ' EnablePrint2 "All" enables both colour and black-and-white printing. Colour is
                ' turned off only when none is "All" and at least one is "BlackOnly". The
                ' comparisons are exact and case-sensitive, and a Nothing field fails to match, so
                ' unset or unknown values end in the branch that disables both.
                If ("All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrintSend2) OrElse "All".Equals(.EnablePrint2)) Then
                    ' フルカラー印刷にチェックを入れる
                    dest.ColorPrint.IsPrint = True
                    ' 白黒印刷にチェックを入れる
                    dest.BwPrint.IsPrint = True
                ElseIf ("BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrintSend2) OrElse "BlackOnly".Equals(.EnablePrint2)) Then
                    ' フルカラー印刷にチェックを外す
                    dest.ColorPrint.IsPrint = False
                    ' 白黒印刷にチェックを入れる
                    dest.BwPrint.IsPrint = True
                Else
                    ' フルカラー印刷にチェックを外す
                    dest.ColorPrint.IsPrint = False
                    ' 白黒印刷にチェックを外す
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending is allowed only when fax send or scan is exactly "All"; copy and
                ' print settings play no part here, and any other value, including Nothing,
                ' disables it.
                If ("All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2)) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Bタイプ⇒Dタイプへの変換(機能毎便思いカウンター)
        ''' </summary>
        ''' <param name="source">Bタイプオブジェクト</param>
        ''' <param name="dest">Dタイプオブジェクト</param>
        ''' <returns>Dタイプオブジェクト</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            ' Because dest is ByRef, a caller passing a Nothing variable gets it set to the new
            ' object; ConvertItem passes the literal Nothing and uses only the return value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Bタイプ⇒Dタイプへの変換(用紙サイズ別　カウンター)
        ''' </summary>
        ''' <param name="source">Bタイプオブジェクト</param>
        ''' <param name="dest">Dタイプオブジェクト</param>
        ''' <returns>Dタイプオブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter: an existing dest is overwritten in
            ' place, otherwise a new one is created. Source must not be Nothing, since its fields
            ' are read directly.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
