' Copies track records, each with its settings and usage counters, from one collection into
' another of the same types. It either builds a new list or overwrites chosen rows of an existing
' destination list. CreateCollection converts every source item through ConvertItem.
' MoveCollection picks destination rows flagged Appended or Modified and overwrites them in place
' with source items flagged Registered or Deleted. ConvertItem hands the track setting to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter; the
' class keeps no state, so its methods may be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter

Namespace V52toV322.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' [Overview]
        ''' 　コレクションの生成を行う
        ''' </summary>
        ''' <param name="sourceList">変換するコレクション</param>
        ''' <returns>データクラスコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection
            Dim destList As New CTrackInfoCollection
            Dim sourceData As CTrackInfo

            For Each sourceData In sourceList
                ' A Nothing source item adds a Nothing entry, because ConvertItem returns Nothing
                ' for it. An empty source gives an empty list.
                destList.Add(CTrack.ConvertItem(sourceData, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' [Overview]
        ''' 　コレクションの転送を行う
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換後のコレクション</param>
        ''' <param name="intStartIndex">転送先の開始インデックス</param>
        ''' <returns>実際の処理数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                              ByRef destList As CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim intRow As Integer
            ' Holds the row indexes of the destination slots that may be overwritten, grown one
            ' element at a time with ReDim Preserve. It stays Nothing until a slot is found, which
            ' is why the write loop is guarded by intWriteCount.
            Dim intWriteArray() As Integer = Nothing
            Dim intWriteCount As Integer = 0
            Dim intWriteIndex As Integer = 0
            Dim sourceData As CTrackInfo
            With destList
                ' Writing happens only when intStartIndex is within the list. With start past the
                ' end, or an empty list, nothing is written and 0 is returned.
                If intStartIndex < .Count Then
                    ' 書き込み位置を格納配列に格納
                    For intRow = intStartIndex To .Count - 1
                        ' Only rows from intStartIndex onward are scanned. Rows flagged Appended
                        ' or Modified become slots in ascending row order, and rows with any other
                        ' flag are never touched.
                        Select Case .Item(intRow).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 追加・更新の場合、書込み用配列に行インデックスを格納する
                                ReDim Preserve intWriteArray(intWriteCount)
                                intWriteArray(intWriteCount) = intRow
                                intWriteCount += 1
                        End Select
                    Next intRow

                    If intWriteCount > 0 Then
                        ' ソース情報を書き込み
                        For Each sourceData In sourceList
                            ' Source items are matched to slots by position only, not by TrackID:
                            ' the n-th source item flagged Registered or Deleted goes to the n-th
                            ' slot. Items with other flags are passed over without using up a
                            ' slot.
                            Select Case sourceData.EditFlag
                                ' Source items flagged NoCheck, NoChange or Delete fill the write
                                ' slots in order. Once the slots found are used up, the remaining
                                ' such items are skipped. Example: dest flags from row 1 are Add, NoChange,
                                ' Modify, so the slots are rows 1 and 3. Two qualifying source
                                ' items overwrite those rows and 2 is returned.
                                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intWriteIndex >= intWriteCount Then Exit For
                                    ' ConvertItem is given the existing destination row, so it
                                    ' writes into that object instead of creating one, and the row
                                    ' keeps its place in the list.
                                    ConvertItem(sourceData, .Item(intWriteArray(intWriteIndex)))
                                    intWriteIndex += 1
                            End Select
                        Next sourceData
                    End If
                End If
            End With

            ' 戻り値に実際の処理数を返す
            Return intWriteIndex
        End Function

        ''' <summary>
        ''' [Overview]
        '''     CTrackInfoのコピー
        ''' </summary>
        ''' <param name="source">変換元（v5.2.3)</param>
        ''' <param name="dest">変換先（v3.2.2)</param>
        ''' <returns>データクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, _
                                           ByVal dest As CTrackInfo) As CTrackInfo
            ' A Nothing source returns Nothing and leaves dest untouched. When dest is Nothing a
            ' fresh CTrackInfo is filled; otherwise the given object is changed in place and also
            ' returned.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If

            Dim intInd As Integer

            With dest
                ' トラック情報
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' 件数情報(削除上位のTrackCounterの場合カウンター情報はコピーしない) 
                If Not source.TrackCounter Is Nothing Then
                    ' A new CTrackCounter replaces any counter the destination held, so counter
                    ' lists are rebuilt rather than merged. When the source has no counter, the
                    ' destination's existing TrackCounter is left as it was.
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' カウンター
                        intInd = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each list is copied entry by entry in source order through
                        ' ConvertTypeCounter with a Nothing dest, so every entry is a new object.
                        ' An empty source list gives an empty list.
                        For intInd = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intInd), Nothing))
                        Next
                        ' COPY カウンター
                        .CopyCounterList = New CTypeCounterCollection
                        For intInd = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intInd), Nothing))
                        Next
                        ' Print カウンター
                        .PrintCounterList = New CTypeCounterCollection
                        For intInd = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intInd), Nothing))
                        Next
                        ' Scan/Fax カウンター
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intInd = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intInd), Nothing))
                        Next
                        ' データ総量カウンター
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which carries SizeCode and
                        ' Count instead of CounterType.
                        For intInd = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intInd), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is not copied as is but mapped through CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' カウンタクリア実行
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' TrackSetting変換
        ''' </summary>
        ''' <param name="source">トラック情報</param>
        ''' <param name="dest">トラック情報</param>
        ''' <returns>トラック情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, _
                                                   ByRef dest As CTrackSetting) As CTrackSetting
            ' dest is ByRef, so a caller passing a variable also gets the new object back in it.
            ' ConvertItem passes the literal Nothing, so only the return value reaches it there.
            If dest Is Nothing Then
                dest = New CTrackSetting
            End If

            With dest
                dest.TrackID = source.TrackID
                dest.TrackType = source.TrackType
                dest.TrackName = source.TrackName
                dest.TrackInfo = source.TrackInfo
                dest.EnableTrackPassword = source.EnableTrackPassword
                dest.TrackPassword = source.TrackPassword
                ' The IsSend value copied here is replaced below by the FunctionLimit check, so
                ' the source ColorSend value never reaches the result.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both limit forms are carried across unchanged: the IsLimitOn/Limit pair and the
                ' LimitOn/LimitValue pair.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With source.FunctionLimit
                    ' Color send is on when either the fax-send or the scan setting equals the
                    ' string "All", compared ordinally and case-sensitively; a Nothing setting
                    ' never matches. Example: EnableFaxSend2 "Off" with EnableScan2 "All" gives
                    ' True, while both "Off" gives False.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With
            End With
            Return dest
        End Function

        '--------------------------------------------------------------------------------------------------------
        '　カウンタ
        '--------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' 用紙別カウンタ情報の生成
        ''' </summary>
        ''' <param name="source">用紙別カウンタ情報</param>
        ''' <param name="dest">用紙別カウンタ情報</param>
        ''' <returns>用紙別カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            ' As in the other converters, dest is created when Nothing and otherwise overwritten
            ' in place. Only CounterType and Count are carried over.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 大きさ別カウンタ情報の生成
        ''' </summary>
        ''' <param name="source">用紙別カウンタ情報</param>
        ''' <param name="dest">用紙別カウンタ情報</param>
        ''' <returns>用紙別カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            ' Same pattern for size counters: a Nothing dest gets a new CSizeCounter, and SizeCode
            ' and Count are copied.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
