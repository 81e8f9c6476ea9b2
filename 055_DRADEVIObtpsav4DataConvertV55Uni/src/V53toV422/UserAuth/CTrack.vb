' Converts user-authentication track records from the V5.3 object model into the V4.22 model.
' CreateCollection builds a new V4.22 collection from every source item. MoveCollection instead
' writes converted items into existing slots of a destination collection. Both send each item
' through ConvertItem, which hands the settings part to ConvertTrackSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter. All methods are Shared and keep no state between
' calls, so they can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV422.Common

Namespace V53toV422.UserAuth
    '------------------------------------------------------------------------------
    '   トラック名情報変換クラス(V5.3 -> V4.22)
    '------------------------------------------------------------------------------
    Public Class CTrack

        '------------------------------------------------------------------------------
        '   メソッド名  : CreateCollection()
        '   機能        : 名称
        '   返り値      : 変換後のコレクション
        '   備考        : なし
        '------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection
            ' The result is always a new collection with one entry per source item, in source
            ' order. A source element that is Nothing adds Nothing, because ConvertItem returns
            ' Nothing for it.
            Dim retList As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection

            Dim sourceElem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            '   ユーザー情報メインファイルからの変換
            For Each sourceElem In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh V4.22 object
                ' for each element.
                retList.Add(ConvertItem(sourceElem, Nothing))
            Next

            Return retList
        End Function

        '------------------------------------------------------------------------------
        '   メソッド名  : MoveCollection()
        '   機能        : 名称
        '   返り値      : 変換した件数
        '   備考        : なし
        '------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Holds the destination indexes that may be overwritten. It starts as Nothing and
            ' grows by one slot per match through ReDim Preserve, so intNewCreateItemCounter is
            ' its length.
            Dim arrNewCreateItemIndex() As Integer = Nothing
            Dim intNewCreateItemCounter As Integer = 0
            Dim sourceCollectionIndex As Integer = 0

            Dim sourceElem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            '   ユーザー情報メインファイルからの変換
            With destList
                '   ユーザー情報IDをキーとしてアイテムインデックスを取得する　
                If intStartIndex <= .Count - 1 Then
                    ' Only items from intStartIndex onward are examined. Items before it are never
                    ' touched, even when their flag would qualify.
                    For i = intStartIndex To .Count - 1
                        ' A destination item counts as a writable slot only when its V4.22
                        ' EditFlag is Appended or Registered. Any other flag leaves that item
                        ' unchanged.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve arrNewCreateItemIndex(intNewCreateItemCounter)
                                arrNewCreateItemIndex(intNewCreateItemCounter) = i
                                intNewCreateItemCounter += 1
                            Case Else
                        End Select
                    Next

                    ' With no slot found, the source list is not read at all and 0 is returned.
                    If intNewCreateItemCounter > 0 Then
                        For Each sourceElem In sourceList
                            ' Source items flagged Appended, Deleted or Registered are taken, so a
                            ' Deleted source item also uses up a slot. Items with any other flag
                            ' are skipped and take no slot.
                            Select Case sourceElem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Each qualifying source item fills the next collected slot in
                                    ' order. For example, with slots at indexes 3 and 5, the first
                                    ' qualifying source item goes to item 3 and the second to item
                                    ' 5. Qualifying source items beyond the collected slots are left
                                    ' out.
                                    If sourceCollectionIndex >= intNewCreateItemCounter Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' its fields are overwritten in place and the collection
                                    ' itself is not rebuilt. This includes the slot's EditFlag,
                                    ' which then takes the value mapped from the source flag.
                                    ConvertItem(sourceElem, .Item(arrNewCreateItemIndex(sourceCollectionIndex)))
                                    sourceCollectionIndex += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of source items written. It is 0 when intStartIndex is past
            ' the last index or when no slot was found.
            Return sourceCollectionIndex
        End Function

        ''' <summary>
        ''' Fills dest from source and returns it. When dest is given, that same object is changed
        ''' and returned. When dest is Nothing, a new object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo
            '   コピー元がない場合はそのまま null を返して終了
            If source Is Nothing Then
                ' A missing source gives Nothing, whatever dest was. CreateCollection then adds
                ' Nothing to its result.
                Return Nothing
            End If

            '   コピー先がない場合は新規オブジェクトを作成
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo
            End If

            Dim i As Integer     'SourceCollectionカウント（ループ）用

            With dest

                ' TrackSetting is always replaced by a newly built object, because Nothing is
                ' passed as the target. Any setting object already on a reused dest is dropped
                ' rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, this block is skipped and dest keeps whatever
                ' TrackCounter it already had. On a reused slot that is the old counter, and on a
                ' new object it is the default.
                If Not source.TrackCounter Is Nothing Then
                    ' A new counter object and new lists are built each time, so a reused dest
                    ' never mixes old and new counter entries.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists below is copied entry by entry in index order, so
                        ' the destination lists keep the source order and the source counts.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter and the four type lists
                        ' above go through ConvertTypeCounter, because their entries carry
                        ' different fields.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is not copied directly. It is mapped from the V5.3 enum to the
                ' V4.22 one through CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        ''' <summary>
        ''' dest is ByRef, so a new object created here is also handed back to the caller's
        ''' variable, as well as being returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
            End If

            ' The nested objects below (TotalPrint, BwPrint and the others) are written through
            ' dest's own properties and are not created here.
            With dest
                .TrackID = source.TrackID                       '   トラックID
                .TrackType = source.TrackType                   '   トラック区分
                .TrackName = source.TrackName                   '   トラック名
                .TrackInfo = source.TrackInfo                   '   トラック情報
                .EnableTrackPassword = source.EnableTrackPassword    '   トラックパスワード有効フラグ
                .TrackPassword = source.TrackPassword           '   トラックパスワード
                .AccountStop = source.AccountStop               '   アカウント停止

                'トータルプリントのコピー
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロプリントのコピー
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This copied IsPrint is only temporary. The FunctionLimit block below always
                    ' sets BwPrint.IsPrint and ColorPrint.IsPrint again.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラープリントのコピー
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信のコピー
                With .ColorSend
                    ' This copied value is also replaced below, where IsSend is worked out from
                    ' the fax and scan limits.
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス総数のコピー
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '送信の機能制限をコピー
                With source.FunctionLimit
                    ' "All" on any of the three copy and print fields allows both colour and mono
                    ' printing, and it wins over "BlackOnly". For example, EnableCopy2 =
                    ' "BlackOnly" with EnablePrint2 = "All" gives True for both. Comparing from
                    ' the literal means a field that is Nothing simply fails to match. The match
                    ' is case-sensitive.
                    If "All".Equals(.EnableCopy2) OrElse _
                       "All".Equals(.EnablePrintSend2) OrElse _
                       "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
                          "BlackOnly".Equals(.EnablePrintSend2) OrElse _
                          "BlackOnly".Equals(.EnablePrint2) Then

                        ' Reached only when none of the three fields is "All" and at least one is
                        ' "BlackOnly": mono printing stays allowed and colour printing is turned
                        ' off.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True

                    Else
                        ' Any other combination, including all three fields being Nothing, turns
                        ' off both colour and mono printing.
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False

                    End If

                    ' Colour sending is allowed only when the fax-send limit or the scan limit is
                    ' exactly "All". Any other value, "BlackOnly" included, turns it off.
                    If "All".Equals(.EnableFaxSend2) OrElse _
                       "All".Equals(.EnableScan2) Then

                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the function type and its total count. When dest is Nothing, a new object is
        ''' created, handed back through the ByRef parameter, and also returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType                           ' 機能区分
                .Count = source.Count                                       ' 総枚数
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and the sheet count for that size. As in ConvertTypeCounter, a
        ''' Nothing dest is replaced by a new object and handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) _
                                       As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode         '   サイズコード
                .Count = source.Count               '   サイズ毎枚数
            End With

            Return dest
        End Function


    End Class

End Namespace
