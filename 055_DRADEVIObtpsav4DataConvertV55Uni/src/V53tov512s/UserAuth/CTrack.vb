' Converts track records from the V53 data objects into the V512s data objects. CreateCollection
' builds a new destination collection, while MoveCollection writes converted data into existing
' destination items chosen by their edit flag. Both hand each record to ConvertItem. ConvertItem
' copies one record, using ConvertTrackSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter for the counter lists. All members are Shared and keep no state between
' calls.
Imports V53UserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports V53Parameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V53Common = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Imports V512sUserAuth = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports V512sParameter = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports V512sCommon = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53tov512s.Common

Namespace V53tov512s.UserAuth
Public Class CTrack

    ' ---------------------------------------------------------------------------------
    ' パブリックメソッドエリア
    ' ---------------------------------------------------------------------------------
    ' コレクション単位
    Public Shared Function CreateCollection( _
                    ByVal sourceList As V53UserAuth.CTrackInfoCollection) As V512sUserAuth.CTrackInfoCollection

        ' Each source item yields exactly one destination item, in source order. An empty source
        ' gives an empty collection, and a Nothing element is added as Nothing because ConvertItem
        ' returns Nothing for it.
        Dim destList As New V512sUserAuth.CTrackInfoCollection
        Dim sourceItem As V53UserAuth.CTrackInfo

        ' 生成ループ
        For Each sourceItem In sourceList

            ' インスタンス生成
            destList.Add( _
                    ConvertItem( _
                                sourceItem _
                                , Nothing _
                                ) _
                    )
        Next

        Return destList
    End Function

    ' コレクション単位
    Public Shared Function MoveCollection( _
            ByVal sourceList As V53UserAuth.CTrackInfoCollection _
            , ByRef destList As V512sUserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer) As Integer

        Dim idx As Integer
        Dim sourceItem As V53UserAuth.CTrackInfo

        '-----------------------------------------------------------------------
        ' 戻り値初期化
        '-----------------------------------------------------------------------
        ' 処理数
        Dim intAllCount As Integer
        ' Counts destination slots actually written. It is the return value, so callers learn how
        ' many items were synchronised.
        Dim intAllCounter As Integer

        '-----------------------------------------------------------------------
        ' ローカル変数
        '-----------------------------------------------------------------------
        ' 有効インスタンス用配列.
        Dim intIndex() As Integer

        '-----------------------------------------------------------------------
        ' コレクション取得数量確認
        '-----------------------------------------------------------------------
        ' 処理数初期化
        intAllCount = 0

        ' 処理カウンタ初期化
        intAllCounter = 0

        ' If intStartIndex is past the last index, nothing is collected or converted and 0 is
        ' returned. For example, Count 5 and intStartIndex 5 skips everything.
        With destList
            ' 退避インデックスが０始まりでの要素数より少ないか確認
            If intStartIndex <= .Count - 1 Then

                '---------------------------------------------------------------
                ' 物理インデックス取得
                ' 操作対象のインデックス番号を配列へ格納する
                ' また、処理対象数をインクリメントする
                '---------------------------------------------------------------
                For idx = intStartIndex To .Count - 1

                    ' Only items flagged Modified or Appended at or after intStartIndex become
                    ' targets, kept in index order. For example, start 2 with items 2..4 flagged
                    ' Appended, some other flag, Modified gives intIndex = {2, 4}.
                    Select Case .Item(idx).EditFlag
                        Case V512sCommon.CEnumDefine.EEditFlag.Modified
                        Case V512sCommon.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select
                    ' 配列再定義
                    ReDim Preserve intIndex(intAllCount)

                    ' 物理インデックス保持
                    intIndex(intAllCount) = idx

                    ' 処理数加算
                    intAllCount = intAllCount + 1
                Next

                '---------------------------------------------------------------
                ' 物理インデックスの配列数分の要素があるかチェック
                '---------------------------------------------------------------
                If intAllCount > 0 Then

                    '-----------------------------------------------------------
                    ' 操作対象をループ
                    ' 【メモ】
                    '   複数の要素に対してデータ取得設定を行っている場合を想定してコレクションループ
                    '-----------------------------------------------------------
                    For Each sourceItem In sourceList
                        '-------------------------------------------------------
                        ' 処理対象ステータスチェック
                        ' 【UnityXVののフラグについて】
                        '  フラグは"作成","修正なし","修正","削除"の4種類があり
                        '  UnityXVでは同期する要素は"作成","修正"のため、修正なしは同期処理を行わない
                        '  また削除においてはUnityXVからUnityVに同期する操作はしないため対象外
                        ' 【型変換モジュールでコレクションの処理】
                        '     型変換モジュール利用側で指定された物理インデックスを利用してデータ取得設定のコレクション変換を行う
                        '-------------------------------------------------------

                        Select Case sourceItem.EditFlag
                            ' Qualifying source items (Appended, Modified or Registered) are
                            ' paired in order with the collected slots: the k-th one overwrites
                            ' destList at intIndex(k). Once all slots are filled, the rest of the
                            ' source is ignored. If fewer source items qualify, the remaining
                            ' slots keep their old data.
                            Case V53Common.CEnumDefine.EEditFlag.Appended, V53Common.CEnumDefine.EEditFlag.Modified, V53Common.CEnumDefine.EEditFlag.Registered
                                '型変換
                                If intAllCounter >= intAllCount Then Exit For
                                ' The return value is not needed because ConvertItem writes
                                ' straight into the existing destination object.
                                ConvertItem( _
                                            sourceItem _
                                            , .Item(intIndex(intAllCounter)) _
                                            )

                                ' カウントアップ
                                intAllCounter = intAllCounter + 1
                            Case Else
                                '処理しない
                        End Select
                    Next
                End If
            End If
        End With

        ' Never larger than the number of collected slots, and 0 when none were collected.
        Return intAllCounter
    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing and leaves dest untouched. A Nothing dest gets a new
    ''' instance. Otherwise the passed object is updated in place and returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53UserAuth.CTrackInfo, ByVal dest As V512sUserAuth.CTrackInfo) As V512sUserAuth.CTrackInfo
        'コレクション数分ループ
        Dim idx As Integer


        '初期処理
        If source Is Nothing Then : Return Nothing

            '出力先インスタンス生成(引数で出力先が渡されていない場合)
        ElseIf dest Is Nothing Then : dest = New V512sUserAuth.CTrackInfo
        End If

        With dest
            ' Nothing is passed, so TrackSetting is always replaced by a fresh object rather than
            ' updating the one dest already held. source.TrackSetting must be non-Nothing, because
            ' its fields are read directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            '取得項目値チェック(トラックカウンータがNothingの場合は取得しない)
            If Not source.TrackCounter Is Nothing Then
                ' Reached only when the source has a counter. Otherwise dest.TrackCounter keeps
                ' whatever it held, which for a reused destination item is its previous value.
                .TrackCounter = New V512sParameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    '合計カウンタ
                    idx = 0
                    ' Each list is rebuilt from scratch, with new element objects in source order.
                    ' The source lists are read through .Count, so they must be non-Nothing.
                    .TotalCounterList = New V512sParameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                            ConvertTypeCounter( _
                                    source.TrackCounter.TotalCounterList(idx), _
                                    Nothing))
                    Next
                    'コピーカウンタ
                    .CopyCounterList = New V512sParameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                            ConvertTypeCounter( _
                                    source.TrackCounter.CopyCounterList(idx), _
                                    Nothing))
                    Next
                    'プリントカウンタ
                    .PrintCounterList = New V512sParameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                            ConvertTypeCounter( _
                                    source.TrackCounter.PrintCounterList(idx), _
                                    Nothing))
                    Next
                    'スキャンFAXカウンタ
                    .ScanFaxCounterList = New V512sParameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                            ConvertTypeCounter( _
                                    source.TrackCounter.ScanFaxCounterList(idx), _
                                    Nothing))
                    Next
                    'トータルサイズカウンタ
                    .TotalSizeCounterList = New V512sParameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter instead of ConvertTypeCounter
                    ' because their elements carry a size code, not a counter type.
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                            ConvertSizeCounter( _
                                    source.TrackCounter.TotalSizeCounterList(idx), _
                                    Nothing))
                    Next
                End With
            End If

            ' The flag is translated between the two enum sets by CCommon.GetEditFlag, not
            ' assigned directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the settings field by field into dest's nested objects (TotalPrint, BwPrint,
    ''' ColorPrint, ColorSend, BoxNumberLimit), which are written into and not created here. It then
    ''' derives the print and send permissions from the source function limits.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V53Parameter.CTrackSetting, ByRef dest As V512sParameter.CTrackSetting) As V512sParameter.CTrackSetting

        ' インスタンス生成
        If dest Is Nothing Then : dest = New V512sParameter.CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' 合計プリント数
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' 白黒プリント数
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' This copied value is always overwritten by the function-limit mapping below,
                ' since every branch there sets it.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' カラープリント数
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' カラー送信数
            With .ColorSend
                ' Also always overwritten below from the fax and scan limits.
                .IsSend = source.ColorSend.IsSend
            End With

            ' ボックス数制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' 機能利用制限
            With source.FunctionLimit
                ' "All" takes priority: if copy, print-send or print is "All", both colour and
                ' black-and-white printing are allowed. Only when none is "All" does any
                ' "BlackOnly" allow black-and-white alone. Any other value disables both. For
                ' example, EnableCopy2 "BlackOnly" with EnablePrint2 "All" gives both True.
                ' Calling Equals on the literal means a Nothing field simply fails the comparison.
                If "All".Equals(.EnableCopy2) _
                        OrElse "All".Equals(.EnablePrintSend2) _
                        OrElse "All".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                ElseIf "BlackOnly".Equals(.EnableCopy2) _
                        OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                        OrElse "BlackOnly".Equals(.EnablePrint2) Then
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True
                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If
                ' Colour sending is allowed only when fax send or scan is "All". Any other value,
                ' including "BlackOnly", turns it off.
                If "All".Equals(.EnableFaxSend2) _
                        OrElse "All".Equals(.EnableScan2) Then
                    dest.ColorSend.IsSend = True
                Else
                    dest.ColorSend.IsSend = False
                End If

            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. When dest is Nothing, a new instance is created and also
    ''' handed back through the ByRef argument.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V53Parameter.CTypeCounter, _
            ByRef dest As V512sParameter.CTypeCounter) As V512sParameter.CTypeCounter

        ' インスタンス生成
        If dest Is Nothing Then : dest = New V512sParameter.CTypeCounter
        End If

        With dest
            '機能種別
            .CounterType = source.CounterType
            '数
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count in the same way, creating dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V53Parameter.CSizeCounter, _
            ByRef dest As V512sParameter.CSizeCounter) As V512sParameter.CSizeCounter

        ' インスタンス生成
        If dest Is Nothing Then : dest = New V512sParameter.CSizeCounter
        End If

        With dest
            '機能種別
            .SizeCode = source.SizeCode
            '数
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
