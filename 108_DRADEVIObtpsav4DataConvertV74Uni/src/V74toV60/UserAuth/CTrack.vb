' Converts user-authentication track data from the V74 data objects to the V60 ones, field by
' field. The data covers per-track identity, password, limits, function permissions and billing
' counters. CreateCollection builds a new V60 collection, while MoveCollection writes V74 items
' into existing V60 entries flagged Modified or Appended. Both go through ConvertItem, which hands
' the settings to ConvertTrackSetting and each counter list to ConvertTypeCounter or
' ConvertSizeCounter. IsMonochrome and the application option affect only the copy, print and
' print-send permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV60.UserAuth
''' <summary>
''' All members are Shared and keep no state between calls, so every conversion depends only on its
''' arguments. The V74 and V60 types share class names and are told apart only by their full
''' namespaces.
''' </summary>
Public Class CTrack

#Region " Shared"

    ''' <summary>
    ''' [UnityToUnity]機器間の下位互換変換 設定データのコレクションからコレクションへの変換
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>変換先コレクション</returns>
    ''' <remarks>[UnityToUnity]機器間の下位互換変換 設定データのコレクションからコレクションへの変換を行う</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

        ' A fresh V60 collection is always built and filled in source order, so index n of the
        ' result comes from index n of sourceList. ConvertItem is given Nothing as dest, so each
        ' added item is a new object. An empty sourceList yields an empty collection, and for a
        ' Nothing entry ConvertItem returns Nothing, which is what gets passed to Add.
        Dim destinationList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

        '■コレクション内のすべてのアイテムをコピー
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList
            '■コレクションの1アイテムをコピー
            destinationList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
        Next

        Return destinationList

    End Function

    ''' <summary>
    ''' [UnityToUnity] 機器間の下位互換変換 データを指定されたコレクションから指定されたコレクションへコピーする
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <param name="destList">変換先コレクション</param>
    ''' <param name="intStartIndex">コピー先コレクションのデータをコピーを開始する位置 </param>
    ''' <returns>コピーの総数</returns>
    ''' <remarks>[UnityToUnity]機器間の下位互換変換 データを指定されたコレクションから指定されたコレクションへコピーする</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

        Dim intCopyCounter As Integer = 0                                               'コピーするデータの数をカウント
        ' Holds destination indices, grown one element per match. It stays Nothing when no slot
        ' qualifies, and the second pass is then skipped.
        Dim arrCopyFlag() As Integer = Nothing                                          'コピーする番号を保持する
        Dim arrCopyFlagCount As Integer = 0                                             'コピーの総数

        Dim i As Integer

        ' Works in two passes: first destList (not sourceList) is scanned from intStartIndex for
        ' slots flagged Modified or Appended, then eligible source items are written into those
        ' slots in order. Example: dest has 5 items, intStartIndex = 1, and the flags at 1 to 4
        ' are Modified, Registered, Appended, Modified, so the slots are {1, 3, 4}. With four
        ' eligible source items, the first three fill dest(1), dest(3) and dest(4), the fourth
        ' ends the loop, and 3 is returned.
        With destList

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then

                '■コピーすべきデータがあるかどうか、ソースコレクションをスキャン
                For i = intStartIndex To .Count - 1
                    ' Slots with any other V60 flag value, such as Registered, are never written
                    ' by this method.
                    Select Case (.Item(i).EditFlag)
                        Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array length always equals intCopyCounter after each match, and
                            ' indices are stored in ascending order because i only increases.
                            ReDim Preserve arrCopyFlag(intCopyCounter)
                            arrCopyFlag(intCopyCounter) = i
                            intCopyCounter += 1
                            Exit Select
                    End Select
                Next

                ' With no writable slot there is nothing to fill, so sourceList is not enumerated
                ' at all.
                If intCopyCounter > 0 Then
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo In sourceList

                        ' Source items with any other V74 flag are skipped without using up a
                        ' slot. The n-th eligible source item therefore goes to the n-th recorded
                        ' slot, whatever its own position in sourceList.
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every recorded slot is filled, so surplus eligible
                                ' source items are dropped. If sourceList runs out first, the
                                ' remaining slots keep their old contents and the return value is
                                ' below intCopyCounter.
                                If arrCopyFlagCount >= intCopyCounter Then Exit For
                                ' ConvertItem fills the existing dest object in place, so its
                                ' return value is not needed. It also overwrites the slot's
                                ' EditFlag with the flag mapped from the source item.
                                Call ConvertItem(source, .Item(arrCopyFlag(arrCopyFlagCount)), oAppOption, IsMonochrome)
                                ' Serves both as the position of the next slot in arrCopyFlag and
                                ' as the count returned to the caller.
                                arrCopyFlagCount += 1
                        End Select

                    Next
                End If

            End If
        End With

        'コピーが完了した総数を返す
        Return arrCopyFlagCount
    End Function

    ''' <summary>
    ''' [UnityToUnity]機器間の下位互換変換 設定データ内のアイテムからアイテムへの変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先(なければNothingを設定)</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo

        '■変換元が存在しない場合
        If source Is Nothing Then
            ' A Nothing source yields Nothing even when a dest was supplied, and that dest is left
            ' unchanged.
            Return Nothing
        End If

        '■変換先定義
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo

        ' When dest is an existing object, its TrackSetting is always replaced by a newly built
        ' one, because ConvertTrackSetting is handed Nothing. Its TrackCounter is replaced only if
        ' the source has one; otherwise the old V60 counter stays on dest.
        With dest

            '■ユーザー認証機能を実行する際の制限情報設定
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            '■ユーザー認証機能を実行した上で累積された課金データ
            If Not source.TrackCounter Is Nothing Then

                ' A new counter object and new lists are created every time, so no entries from an
                ' existing dest's counter survive. Each list is rebuilt with the same length and
                ' order as its source list.
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter

                    '■ユーザー認証機能を実行したトラックID: CHR2
                    .TrackID = source.TrackCounter.TrackID
                    '■ユーザー認証機能を実行したトラックタイプ: CHR2
                    .TrackType = source.TrackCounter.TrackType

                    '■印刷枚数課金帳票のコレクション
                    Dim counter As Integer = 0

                    ' Each of the five source lists is read through Count directly, so all of them
                    ' must exist on source.TrackCounter. An empty source list gives an empty V60
                    ' list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For counter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        ' Passing Nothing as dest makes ConvertTypeCounter create a new V60 entry
                        ' for each element.
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(counter), Nothing))
                    Next

                    '■コピー枚数課金帳票のコレクション
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For counter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(counter), Nothing))
                    Next

                    '■プリント枚数課金帳票のコレクション
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For counter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(counter), Nothing))
                    Next

                    '■スキャンファックス枚数課金帳票のコレクション
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For counter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(counter), Nothing))
                    Next

                    '■印刷サイズ課金帳票のコレクション
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                    For counter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        ' Size counters use ConvertSizeCounter, which copies SizeCode in place of
                        ' CounterType.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(counter), Nothing))
                    Next

                End With

            End If

            '■編集フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            '■カウンター集計を0クリアする
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' When a dest was passed in, this is that same instance, which is why MoveCollection can
        ' ignore the result.
        Return dest

    End Function

    ''' <summary>
    ''' [UnityToUnity]IIB合算対応ユーザー認証機能によって保持され、制限内容の判断に使用される認証デバイス機能の制限情報（オプション言語を考慮）
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting

        ' Because dest is ByRef, a caller's Nothing variable receives the new object. ConvertItem
        ' passes a literal Nothing and so relies on the return value instead.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting()
        End If

        ' TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and FunctionLimit are written
        ' through rather than created here. They must already exist on dest as well as on source,
        ' and source itself must not be Nothing, or a NullReferenceException is raised.
        With dest

            '■ユーザー認証機能を保持するトラックID: CLCL099以降追加: CHR2
            .TrackID = source.TrackID
            '■ユーザー認証機能を保持するトラック種別: CLCL099以降追加: CHR2
            .TrackType = source.TrackType
            '■ユーザー認証機能の名称: CLCL339: CHR,64バイト
            .TrackName = source.TrackName
            '■追加ユーザー情報: CLCL339: Byte
            .TrackInfo = source.TrackInfo
            '■ユーザー認証機能の利用時、パスワードを必入: CLCL339: Boolean
            .EnableTrackPassword = source.EnableTrackPassword
            '■ユーザー認証機能のパスワード: CLCL339: CHR,64バイト
            .TrackPassword = source.TrackPassword
            '■アカウント停止: CLCL339: Boolean
            .AccountStop = source.AccountStop

            '■認証デバイス利用時の印刷枚数の上限値設定を保持: CLCL099
            With .TotalPrint
                '■上限値: CHR,Byte
                .Limit = source.TotalPrint.Limit
                '■上限値チェックを行う場合: True
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            '■認証デバイス利用時の白黒プリント有無およびプリント枚数の上限値設定を保持: CLCL099
            With .BwPrint
                '■白黒プリント上限チェックを行う場合: True
                .IsLimitOn = source.BwPrint.IsLimitOn
                '■白黒プリント可: True
                .IsPrint = source.BwPrint.IsPrint
                '■白黒プリント制限: CHR,Byte
                .Limit = source.BwPrint.Limit
            End With

            '■認証デバイス利用時のカラープリント有無およびプリント枚数の上限値設定を保持: CLCL099
            With .ColorPrint
                '■カラープリント上限チェックを行う場合: True
                .IsLimitOn = source.ColorPrint.IsLimitOn
                '■カラープリント可: True
                .IsPrint = source.ColorPrint.IsPrint
                '■カラープリント制限: CHR,Byte
                .Limit = source.ColorPrint.Limit
            End With

            '■認証デバイス利用時のカラー送信有無設定を保持: CLCL099
            .ColorSend.IsSend = source.ColorSend.IsSend

            '■BOXの登録数上限値設定を保持: CLCL099
            With .BoxNumberLimit
                '■上限値チェックを行う場合: True
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                '■上限値: Byte
                .Limit = source.BoxNumberLimit.Limit
                '■上限値を連携しているデバイス: 0:MFC, 1:PageScope
                .LimitOn = source.BoxNumberLimit.LimitOn
                '■上限値: Byte
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' Apart from the three fields in the branch below, every FunctionLimit value is copied
            ' unchanged, including EnableScan2 and EnableFaxSend2.
            With .FunctionLimit

                '■認証デバイス利用時のBOX保存機能有効を保持: CLCL339: Byte
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                '■認証デバイス利用時のUSBメモリへのスキャンデータの保存機能有効を保持: CLCL339: Byte
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                '■認証デバイス利用時の手動アドレス入力機能有効を保持: CLCL341: Byte
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                '■認証デバイス利用時のWEBブラウザ機能有効を保持: CLCL339: Byte
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                '■認証デバイス機能を搭載している場合にTrue: CLCL339: Boolean
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                '■認証デバイス内で「簡単印刷機能」が有効な場合にTrue: CLCL339:Boolean
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                '■USBメモリからの印刷を許可する(受け付ける)かを保持: CLCL33F:Boolean型 CLCL99に移動
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                '■認証デバイス利用時のインターネットファクシミリ機能にてファイル登録機能を使用できるかを保持: CLCL099
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                '■認証デバイス利用時のインターネットファクシミリ機能にてファイル取得機能を使用できるかを保持: CLCL099
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' The downgrade applies only when the target is monochrome and
                ' BulkFunctionConvertTrueIsColor is False. AndAlso short-circuits, so oAppOption
                ' is read only when IsMonochrome is True and is never touched otherwise.
                If IsMonochrome AndAlso (Not oAppOption.BulkFunctionConvertTrueIsColor) Then
                    '■認証デバイス利用時に許可可能なコピー機能を保持: CLCL339
                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        ' Example: with IsMonochrome True and the option False, a source
                        ' EnableCopy2 of "All" becomes "BlackOnly", while any other value,
                        ' including "BlackOnly" itself, is copied as is.
                        .EnableCopy2 = "BlackOnly"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    '■認証デバイス利用時に許可可能なプリント機能を保持: CLCL339
                    If source.FunctionLimit.EnablePrint2 = "All" Then
                        ' Same mapping as for copy: only "All" is narrowed to "BlackOnly".
                        .EnablePrint2 = "BlackOnly"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    '■認証デバイス利用時に許可可能なプリント送信機能を保持: CLCL339
                    If source.FunctionLimit.EnablePrintSend2 = "All" Then
                        ' Same mapping again for print-send, so all three permissions are narrowed
                        ' together.
                        .EnablePrintSend2 = "BlackOnly"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                Else
                    '■認証デバイス利用時に許可可能なコピー機能を保持: CLCL339
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    '■認証デバイス利用時に許可可能なプリント機能を保持: CLCL339
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    '■認証デバイス利用時に許可可能なプリント送信機能を保持: CLCL339
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If

                '■認証デバイス利用時に許可可能なスキャン機能を保持: CLCL339
                .EnableScan2 = source.FunctionLimit.EnableScan2
                '■認証デバイス利用時に許可可能なFAX送信機能を保持: CLCL339
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

        End With

        ' Returns the same instance that the ByRef dest now refers to.
        Return dest

    End Function

    ''' <summary>
    ''' [UnityToUnity]各種機能を実行した回数を保持するカウンター（課金データ）
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

        ' Follows the same create-if-Nothing pattern as ConvertTrackSetting. Only CounterType and
        ' Count are copied, and source must not be Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest

            '■課金対象機能種別: CLCL099
            .CounterType = source.CounterType
            '■カウンター: CLCL099
            .Count = source.Count

        End With

        ' A supplied dest is updated and returned as the same instance.
        Return dest

    End Function

    ''' <summary>
    ''' [UnityToUnity]印刷サイズ(CPC用紙区分)毎に印刷枚数を保持するカウンター（課金データ）
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

        ' Mirrors ConvertTypeCounter, but copies SizeCode and Count.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest

            '■印刷対象用紙サイズ区分: CLCL099
            .SizeCode = source.SizeCode
            '■カウンター: CLCL099
            .Count = source.Count

        End With

        ' A supplied dest is updated and returned as the same instance.
        Return dest

    End Function

#End Region

End Class
End Namespace
