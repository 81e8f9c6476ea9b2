' Converts track records and their settings and counters from the DataObjectV5211 object model
' into the DataObjectV345 model. CreateCollection builds a new destination collection, while
' MoveCollection writes edited source records into destination entries that are already flagged
' Appended or Modified. Both go through ConvertItem, which calls ConvertTrackSetting for the
' settings and ConvertTypeCounter and ConvertSizeCounter for each counter list. Edit flags are
' translated between the two enum types by Common.CCommon.GetEditFlag. Every method is Shared and
' no state is kept between calls.
Option Strict On
Option Explicit On

Namespace v5211toV345.UserAuth

    ''' <summary>
    ''' 部課別集計パラメータクラス
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CollectionのコンバートするGetメソッド
        ''' </summary>
        ''' <param name="sourceList">コンバート元</param>
        ''' <returns>コンバートしたコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection) As DataObjectV345.Device.UserAuth.CTrackInfoCollection
            ' Each source item is converted into a brand-new object because Nothing is passed as
            ' the destination. An empty source gives an empty collection, and a Nothing item is
            ' added as Nothing because ConvertItem returns Nothing for it.
            Dim destList As New DataObjectV345.Device.UserAuth.CTrackInfoCollection()
            For Each source As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' CollectionのコンバートするSetメソッド
        ''' </summary>
        ''' <param name="sourceList">コンバート元</param>
        ''' <param name="destList">コンバート先</param>
        ''' <param name="intStartIndex">開始index</param>
        ''' <returns>更新した個数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                                intStartIndex As Integer) As Integer
            Dim i As Integer

            ' 書き込みフラグがtrueの要素数を調べる。
            Dim aryIndexOfCollection() As Integer = Nothing
            Dim iArrayCount As Integer = 0
            Dim iResult As Integer = 0

            ' 状態が新規追加・変更のシーケンス探す
            If intStartIndex < destList.Count Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        ' For example, destination flags [Unchanged, Modified, Appended, Deleted]
                        ' with start index 0 collect the indices {1, 2}, so iArrayCount is 2.
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve aryIndexOfCollection(iArrayCount)

                            aryIndexOfCollection(iArrayCount) = i
                            iArrayCount += 1
                    End Select
                Next

                If iArrayCount > 0 Then
                    ' Source records are paired with destination slots by order, not by key. The
                    ' nth source record flagged Modified, Deleted or Appended overwrites the nth
                    ' collected destination index. Source records with any other flag are skipped
                    ' and do not use up a slot.
                    For Each objTrackInfoSource As DataObjectV5211.Device.UserAuth.CTrackInfo In sourceList
                        Select Case objTrackInfoSource.EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Once every slot is used, any remaining edited source records are
                                ' dropped. The returned count is therefore the smaller of the
                                ' number of edited source records and the number of slots.
                                If iResult >= iArrayCount Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' return value of ConvertItem is not needed here.
                                ConvertItem(objTrackInfoSource, destList(aryIndexOfCollection(iResult)))
                                iResult += 1
                        End Select
                    Next
                End If
            End If

            Return iResult
        End Function

        ''' <summary>
        ''' 部課別集計パラメータクラスのコンバートするメソッド
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns>コンバートした部課別集計パラメータクラス</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CTrackInfo, dest As DataObjectV345.Device.UserAuth.CTrackInfo) As DataObjectV345.Device.UserAuth.CTrackInfo

            ' A Nothing source leaves any given destination untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.CTrackInfo()
            End If

            Dim i As Integer
            With dest
                ' TrackSetting is always replaced by a fresh object, even when an existing
                ' destination is being filled, because Nothing is passed instead of
                ' dest.TrackSetting.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no TrackCounter, the destination keeps the TrackCounter it
                ' already had. Otherwise a new counter replaces it, and each list is rebuilt from
                ' scratch, so no old entries survive.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV345.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        .TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' The index-based loops copy items in source order, and an empty source
                        ' list yields an empty destination list.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next i

                        .CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        ' Size counters use their own collection type and go through
                        ' ConvertSizeCounter rather than ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With
                End If

                ' The edit flag must be mapped because the two versions define separate EEditFlag
                ' enums.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 部課設定パラメータクラスのコンバートするメソッド
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns>コンバートした部課設定パラメータクラス</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets that variable set to
            ' the new object.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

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
                    ' Print permissions are derived from both the copy limit and the print limit.
                    ' If either one is "All", colour and black-and-white printing are both
                    ' enabled. Otherwise, if either one is "BlackOnly", only black-and-white
                    ' printing is enabled. Any other value, including Nothing, disables both. For
                    ' example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" takes the first
                    ' branch, so both print flags are True. The string comparison is ordinal and
                    ' case-sensitive.
                    If "All".Equals(.EnableCopy2) OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending is enabled only when fax send or scan is "All", so
                    ' "BlackOnly" gives False. This result replaces the IsSend value copied from
                    ' source.ColorSend above.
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
        ''' 	カウンタータイプ別集計情報クラスのコンバートするメソッド
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns> カウンタータイプ別集計情報クラス</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            ' This follows the same ByRef create-if-Nothing pattern and copies only the counter
            ' type and its count.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' サイズタイプ別集計情報クラスのコンバートするメソッド
        ''' </summary>
        ''' <param name="source">コンバート元</param>
        ''' <returns>サイズタイプ別集計情報クラス</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            ' This uses the same pattern as ConvertTypeCounter, copying the size code and its
            ' count.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function


    End Class

End Namespace
