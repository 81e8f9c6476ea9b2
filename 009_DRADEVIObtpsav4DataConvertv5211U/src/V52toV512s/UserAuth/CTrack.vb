' Converts track records (CTrackInfo) into new or existing objects of the same types, either as a
' whole new collection or by writing into reusable slots of an existing collection.
' CreateCollection and MoveCollection both pass each record through ConvertItem. ConvertItem
' builds the track setting through ConvertTrackSetting and rebuilds any per-track counters element
' by element through ConvertTypeCounter and ConvertSizeCounter. Every method is Shared, keeps no
' state between calls and works only on its arguments. For MoveCollection, destList must already
' hold the items to be overwritten, because the slots are chosen from it before any source item is
' read.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV512s.Common.CCommon

Namespace V52toV512s.UserAuth
    '-------------------------------------------------------------------------------
    ' 機能：CTrackのコンバータークラス
    ' 備考：
    ' 
    ' <変更履歴>
    ' No. YYYY/MM/DD FAS   担当者    内容
    ' -------------------------------------------------------------------------------
    '   1.0 2014/07/09            新規作成
    '-------------------------------------------------------------------------------
    Public Class CTrack
        ''' <summary>
        ''' コレクションの新規コピーを生成する
        ''' </summary>
        ''' <param name="sourceList">コピー元リストオブジェクト</param>
        ''' <returns>生成されたコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As CTrackInfoCollection
            ' Each source item gets a new CTrackInfo because ConvertItem is given Nothing as its
            ' target. A Nothing element in sourceList gives a Nothing element in the result, and
            ' an empty sourceList gives an empty collection.
            Dim destList As New CTrackInfoCollection
            For Each oSourceItem As CTrackInfo In sourceList
                destList.Add(ConvertItem(oSourceItem, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' コレクションの既存削除を移動する
        ''' </summary>
        ''' <param name="sourceList">移動設定リスト</param>
        ''' <param name="destList">移動先リスト</param>
        ''' <param name="intStartIndex">移動開始位置</param>
        ''' <returns>移動数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Number of reusable slots found in destList, which is also the most source items that
            ' can be written.
            Dim intEditFlagNullIndex As Integer = 0
            ' Number of source items written so far. It is the read position into arrIndex and the
            ' value the function returns.
            Dim intEditFlagNotNullIndex As Integer = 0
            ' Positions of the reusable slots in destList, in ascending order. It stays Nothing
            ' when no slot is found.
            Dim arrIndex() As Integer = Nothing
            ' Nothing is moved and 0 is returned unless intStartIndex is below Count. For
            ' example, with Count 5 only starts 0 to 4 do any work.
            If intStartIndex < destList.Count Then
                With destList
                    ' Only items from intStartIndex onward are looked at, so entries before it are
                    ' never overwritten.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Deleted, EEditFlag.Appended
                                ' The array grows by one for each hit, and Preserve keeps the
                                ' positions already stored, so arrIndex stays sorted by position
                                ' in destList.
                                ReDim Preserve arrIndex(intEditFlagNullIndex)
                                arrIndex(intEditFlagNullIndex) = i
                                intEditFlagNullIndex += 1
                            Case Else
                                Continue For
                        End Select
                    Next

                    ' With no slot found, sourceList is never read and 0 is returned.
                    If intEditFlagNullIndex > 0 Then
                        ' Source items flagged Nothing, Add or Update fill the collected slots in
                        ' order, and other items use no slot. Once the slots are used up, the
                        ' remaining such items are skipped.
                        For Each oSourceItem As CTrackInfo In sourceList
                            ' Worked example: with intStartIndex 0 and destList flags Registered,
                            ' Deleted, Modified, Appended, arrIndex is {1, 3}. With source flags
                            ' Appended A, Deleted B, Modified C, Registered D, A goes into slot 1,
                            ' B is passed over, C goes into slot 3, and D meets the limit check
                            ' and ends the loop, so 2 is returned.
                            Select Case oSourceItem.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    ' The check comes before the write, so arrIndex is never read
                                    ' past its last filled entry.
                                    If intEditFlagNotNullIndex >= intEditFlagNullIndex Then Exit For
                                    ' ConvertItem receives the existing destination object and
                                    ' updates it in place, so its return value is not needed. A
                                    ' TrackCounter already on that slot is kept when the source
                                    ' has none.
                                    ConvertItem(oSourceItem, destList(arrIndex(intEditFlagNotNullIndex)))
                                    intEditFlagNotNullIndex += 1
                            End Select
                        Next
                    End If
                End With
            End If
            Return intEditFlagNotNullIndex
        End Function

        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' A Nothing source returns Nothing without touching dest, even when dest was supplied.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal here, so a newly created object reaches the caller only through the
            ' return value.
            If dest Is Nothing Then
                dest = New CTrackInfo()
            End If

            ' TrackSetting is always replaced by a new object, because ConvertTrackSetting is
            ' passed Nothing and not dest's current setting.
            With dest
                'トラック設定
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                'トラック単位の部数管理
                If source.TrackCounter IsNot Nothing Then
                    '変換元に部数管理があれば移行する
                    .TrackCounter = New CTrackCounter
                    ' A new CTrackCounter replaces any counter dest held, and each of the five
                    ' lists is rebuilt from new counter objects, so no counter object is shared
                    ' with the source. Each source list is read without a Nothing check, so all
                    ' five must exist. When source.TrackCounter is Nothing, dest keeps whatever
                    ' TrackCounter it already had.
                    With .TrackCounter
                        Dim i As Integer
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        'Total枚数
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        'Copy枚数
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        'Print枚数
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        'Scan/Fax枚数
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'Totalサイズ枚数
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is not copied directly but mapped through CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' トラック設定を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so when it arrives as Nothing the caller's variable is also set to
            ' the new object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                ' Unlike ConvertItem, this method does not check source for Nothing.
                ' source.ColorSend, source.BoxNumberLimit and source.FunctionLimit are also read
                ' without a check, so all of them must be present.
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' The value copied here is always replaced further down by the FunctionLimit
                ' check, so it never survives the call.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With source.FunctionLimit
                    ' Colour sending is turned on when either the fax-send or the scan setting is
                    ' exactly "All". String.Equals compares ordinally and case-sensitively and
                    ' returns False for Nothing. For example, EnableFaxSend2 "Off" with
                    ' EnableScan2 "All" gives True, while "all" or "On" in both gives False.
                    If "All".Equals(.EnableFaxSend2) OrElse "All".Equals(.EnableScan2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            ' Only CounterType and Count are carried over, always into the object that is
            ' returned. source must not be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter for size counters, carrying SizeCode and Count.
            ' source must not be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
