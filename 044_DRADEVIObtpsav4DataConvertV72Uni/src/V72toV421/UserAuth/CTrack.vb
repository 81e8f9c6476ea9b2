' Converts user-authentication track records from the V72 data objects into their V421
' counterparts. CreateCollection builds a fresh V421 collection by passing each source item
' through ConvertItem with no destination. MoveCollection instead overwrites existing destList
' entries flagged Modified or Deleted, in order, using source items flagged Appended, Deleted or
' Modified. ConvertItem converts the setting through ConvertTrackSetting, rebuilds each counter
' list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. Every method is Shared and the class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.DataCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Namespace V72toV421.UserAuth
    Public Class CTrack

        ''' <summary>ドメインコレクションの複製作成</summary>
        ''' <param name="sourceList">[in]複製ドメインコレクション</param>
        ''' <returns>コレクション</returns>
        Public Shared Function CreateCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection _
            ) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection

            ' A new collection is returned on each call and sourceList is only read; an empty
            ' source gives an empty collection.
            Dim setList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection _
                                                                    = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo = Nothing
            For Each item In sourceList
                ' A Nothing source item makes ConvertItem return Nothing, which is still added, so
                ' the result always has as many entries as sourceList.
                setList.Add(ConvertItem(item, Nothing))
            Next

            Return setList
        End Function

        ''' <summary>コレクションの移行</summary>
        ''' <param name="sourceList">[in]ドメイン情報コレクション</param>
        ''' <param name="destList">[in/out]クライアント情報コレクション</param>
        ''' <param name="intStartIndex">[in]移行するクライアント情報コレクションの移行開始インデックス</param>
        ''' <returns>移行した数</returns>
        Public Shared Function MoveCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfoCollection, _
                    ByVal intStartIndex As Integer _
                ) As Integer

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo = Nothing

            ' Stays Nothing until the first match, which is why the source loop below is guarded
            ' by changedCount > 0.
            Dim changedIndex As Integer() = Nothing
            Dim changedCount As Integer = 0
            Dim moveCount As Integer = 0

            ' The scan runs only when intStartIndex is at or below the last index of destList. A
            ' start beyond the last entry moves nothing and returns 0.
            If intStartIndex <= destList.Count - 1 Then
                Dim tmpIndex As Integer = 0
                ' Example: with intStartIndex = 1 and four destList entries where entries 1 and 3
                ' are Modified or Deleted, changedIndex ends as {1, 3} and changedCount is 2;
                ' entry 0 is never examined.
                For tmpIndex = intStartIndex To destList.Count - 1
                    Select Case destList(tmpIndex).EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
                            ' ReDim Preserve to upper bound changedCount grows the array by one
                            ' slot while keeping the indexes already recorded.
                            ReDim Preserve changedIndex(changedCount)
                            changedIndex(changedCount) = tmpIndex
                            changedCount += 1
                    End Select
                Next
                If changedCount > 0 Then
                    ' Continuing the example, three qualifying source items write destList(1),
                    ' then destList(3), and the third reaches Exit For, so 2 is returned. Source
                    ' items with any other flag are skipped and do not use up a slot.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Items are paired by order: the nth ADD/DELETE/MODIFY source item
                                ' overwrites the nth changed destList entry in place. Items left
                                ' over once changedCount entries are filled are not written.
                                If moveCount >= changedCount Then Exit For
                                ' The existing destination object is updated in place and the
                                ' return value is not needed. ConvertItem also replaces that
                                ' entry's EditFlag with the mapped source flag.
                                ConvertItem(item, destList(changedIndex(moveCount)))
                                moveCount += 1
                        End Select
                    Next
                End If
            End If

            ' The number of destList entries overwritten, never more than changedCount.
            Return moveCount
        End Function

        ''' <summary>ドメインアイテムの複製作成</summary>
        ''' <param name="source">[in]複製ドメインアイテム</param>
        ''' <param name="dest">[in/out]クライアントアイテム</param>
        ''' <returns>クライアントアイテム</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, _
                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing, and any dest passed in is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is supplied, its fields are overwritten on that same object; otherwise a
            ' new one is created and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new setting object, so any
                ' TrackSetting already on dest is replaced rather than updated.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, a dest that was passed in keeps whatever
                ' TrackCounter it already had.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so the counter lists below
                    ' are rebuilt from the source rather than merged with old entries.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        '部課長ごとのカウント：合計(TOTAL)
                        Dim i As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Entries are copied in source order, each into a new object because
                        ' Nothing is passed as the destination.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter( _
                                                    source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        '部課長ごとのカウント：コピー(COPY)
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter( _
                                                    source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        '部課長ごとのカウント：プリント(PRINT)
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter( _
                                                    source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        '部課長ごとのカウント：スキャン(SCANFAX)
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter( _
                                                    source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        '部課長ごとのページカウント：合計(TOTAL)
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Page counters carry a size code instead of a counter type, so they go
                        ' through ConvertSizeCounter.
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter( _
                                                    source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The V72 and V421 edit flags are separate enumerations, so the value is mapped
                ' rather than assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV421.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the track setting field by field, then derives the print and colour-send
        ''' permissions from the V72 function-limit strings. source and its nested objects are
        ''' dereferenced without checks, and dest's nested objects (TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend, BoxNumberLimit) must already exist. Because dest is ByRef, a variable passed
        ''' as Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting _
            ) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID                   ' トラックID
                .TrackType = source.TrackType               ' トラック種別
                .TrackName = source.TrackName               ' トラック名
                .TrackInfo = source.TrackInfo               ' トラック情報
                .EnableTrackPassword = source.EnableTrackPassword       ' トラックパスワード(設定有無)
                .TrackPassword = source.TrackPassword       ' トラックパスワード
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit        ' 合計プリント枚数上限値
                    .IsLimitOn = source.TotalPrint.IsLimitOn  ' 設定値を反映
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn     ' 設定値を反映
                    ' The IsPrint values copied here and for ColorPrint are always overwritten by
                    ' the function-limit branch further down.
                    .IsPrint = source.BwPrint.IsPrint         ' 許可/禁止
                    .Limit = source.BwPrint.Limit             ' Bw枚数上限値(枚)
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn  ' 設定値を反映
                    .IsPrint = source.ColorPrint.IsPrint      ' 許可/禁止
                    .Limit = source.ColorPrint.Limit          ' Color枚数上限値(枚)
                End With
                ' Also overwritten below, from the fax-send and scan limits only.
                .ColorSend.IsSend = source.ColorSend.IsSend  ' カラー送信(許可/禁止)
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn ' 設定値を反映
                    .Limit = source.BoxNumberLimit.Limit         ' 最大登録可能数
                    .LimitOn = source.BoxNumberLimit.LimitOn     ' 最大登録可能数()
                    .LimitValue = source.BoxNumberLimit.LimitValue ' 上限値
                End With
                Dim tmpFuncLimit As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit _
                                                            = source.FunctionLimit
                ' Calling Equals on the literal means a Nothing setting simply fails to match
                ' instead of throwing. "All" is tested before "BlackOnly", so any "All" wins. For
                ' example, EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" permits both colour
                ' and black-and-white.
                If "All".Equals(tmpFuncLimit.EnableCopy2) _
                        OrElse "All".Equals(tmpFuncLimit.EnablePrintSend2) _
                        OrElse "All".Equals(tmpFuncLimit.EnablePrint2) Then

                    '全機能のいずれかがフルカラー可の場合、フルカラー可
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf "BlackOnly".Equals(tmpFuncLimit.EnableCopy2) _
                        OrElse "BlackOnly".Equals(tmpFuncLimit.EnablePrintSend2) _
                        OrElse "BlackOnly".Equals(tmpFuncLimit.EnablePrint2) Then

                    '全機能のいずれかが白黒可の場合、フルカラーNG、白黒OK
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else

                    '全機能のいずれも許可されていない場合
                    '　　全機能のいずれも白黒可、フルカラー可で無いならいずれもNG
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False

                End If
                ' Copy and print limits play no part here. Any value other than "All", including
                ' "BlackOnly" or Nothing, turns colour sending off.
                If "All".Equals(tmpFuncLimit.EnableFaxSend2) _
                        OrElse "All".Equals(tmpFuncLimit.EnableScan2) Then

                    '全機能のいずれかがフルカラー可の場合、フルカラー可
                    dest.ColorSend.IsSend = True

                Else

                    dest.ColorSend.IsSend = False

                End If

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies CounterType and Count onto dest, creating it when Nothing. ByRef lets a caller's
        ''' Nothing variable receive the new object, though the callers in this class pass Nothing
        ''' directly and use only the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter _
            ) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, carrying SizeCode and Count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter _
            ) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class
End Namespace
