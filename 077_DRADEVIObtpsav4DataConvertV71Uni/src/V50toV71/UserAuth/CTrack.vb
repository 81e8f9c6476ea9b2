' Converts V50 track records (user account groups) into V71 ones. CreateCollection builds a new
' V71 collection by passing each source item to ConvertItem. ConvertItem creates a destination
' when given Nothing, rebuilds the setting through ConvertTrackSetting, rebuilds the counter lists
' through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. MoveCollection instead overwrites existing V71 items in place, pairing
' eligible source items with eligible destination slots in collection order. IsMonochrome travels
' from the collection methods down to ConvertTrackSetting, the only place in this class where it
' changes the result.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V50toV71.Common
Namespace V50toV71.UserAuth
    ''' <summary>
    ''' Shared converters from the V50 user account group data to V71. The single item converters
    ''' take an optional destination and create it when it is Nothing.
    ''' </summary>
    Public Class CTrack

#Region "ユーザアカウントグループ情報(CTrackInfoCollection)"
        ''' <summary>
        ''' ユーザアカウントグループ情報(CTrackInfoCollection)の新規作成
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="IsMonochrome">白黒機かどうか</param>
        ''' <returns>変換先</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfoCollection
            '返り値
            Dim returnList As New DataObjectV71.Device.UserAuth.CTrackInfoCollection
            '繰り返し検索用インデックス
            Dim element As DataObjectV50.Device.UserAuth.CTrackInfo
            ' Source order is kept and an empty source gives an empty collection. A Nothing source
            ' item makes ConvertItem return Nothing, and that Nothing is what gets passed to Add.
            For Each element In sourceList
                'Add
                returnList.Add(ConvertItem(element, Nothing, IsMonochrome))
            Next
            ' The result is always a new collection; sourceList itself is left unchanged.
            Return returnList
        End Function

        ''' <summary>
        ''' ユーザアカウントグループ情報(CTrackInfoCollection)の移送
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">移送を開始するインデックス</param>
        ''' <param name="IsMonochrome">白黒機かどうか</param>
        ''' <returns>変換先で移送を開始するインデックス</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal IsMonochrome As Boolean) As Integer
            '繰り返し検索用インデックス
            Dim i As Integer
            '移送対象データ(Addモード)のインデックス
            Dim addList As Integer() = Nothing
            '移送対象データ数
            Dim addCnt As Integer = 0
            '移送対象データのtmpインデックス
            Dim j As Integer = 0
            '移送対象データ(Modifyモード&Deleteモード)
            Dim moveElement As DataObjectV50.Device.UserAuth.CTrackInfo
            '変換先ForEach用
            With destList
                '対象が存在するか
                If intStartIndex < .Count Then
                    'データが存在する場合、変換元からAddモードのインデックスを検索しに移送対象データを取得する
                    For i = intStartIndex To .Count - 1
                        ' Scans destList from intStartIndex to its end and records the index of
                        ' each item flagged Appended or OnErrorDuplicate. addList grows by one
                        ' slot per match and stays Nothing when nothing matches, which the addCnt
                        ' > 0 test below guards. Example: start 1 over flags (Registered,
                        ' Appended, Registered, OnErrorDuplicate, Appended) gives addList {1, 3,
                        ' 4} and addCnt 3.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate
                                'ReDimで領域確保
                                ReDim Preserve addList(addCnt)
                                'インデックスを格納
                                addList(addCnt) = i
                                '移送対象データ数をインクリメント
                                addCnt += 1
                        End Select
                    Next
                    '移送対象データが存在する場合
                    If addCnt > 0 Then
                        '移送対象データを取得しに変換元からデータを探す
                        For Each moveElement In sourceList
                            ' Source items are taken in collection order. Each one flagged
                            ' Registered or Modified fills the next recorded slot, so the j-th
                            ' eligible source item lands at addList(j) even when the slots are not
                            ' next to each other. Items with any other flag are skipped without
                            ' using up a slot.
                            Select Case moveElement.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                                    'データコピー(歯抜けを考慮してaddList(j)を指定)
                                    If j >= addCnt Then Exit For
                                    ' Because ConvertItem receives an existing object, it writes
                                    ' into it, so its return value is not needed and the item
                                    ' keeps its position in destList. With slots {1, 3, 4} and two
                                    ' eligible source items, positions 1 and 3 are overwritten and
                                    ' position 4 is left as it was.
                                    ConvertItem(moveElement, .Item(addList(j)), IsMonochrome)
                                    '移送済みデータ数をインクリメント
                                    j += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' j is the number of items moved. It is 0 when intStartIndex is at or past Count or
            ' when nothing matched, and it reaches addCnt at most because the check above stops
            ' the loop.
            Return j
        End Function

        ''' <summary>
        ''' ユーザアカウントグループ情報(CTrackInfo)の変換(単品)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="IsMonochrome">白黒機かどうか</param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CTrackInfo
            '変換元がNothingの場合はNothingを戻す
            If source Is Nothing Then Return Nothing
            '変換先がNothingの場合は作成
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.CTrackInfo

            ' Past the Nothing check, source is used directly. TrackSetting is rebuilt from a
            ' fresh object on every call because ConvertTrackSetting is given Nothing.
            ' TrackCounter is only replaced when the source carries one, so a reused destination
            ' otherwise keeps its earlier counter.
            With dest
                '設定情報(CTrackSetting)の変換
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                'カウンタ情報(CTrackCounter)
                If Not (source.TrackCounter Is Nothing) Then
                    '変換先を作成
                    .TrackCounter = New DataObjectV71.Device.UserAuth.Parameter.CTrackCounter
                    ' Each of the five counter lists is recreated empty and refilled in source
                    ' order, so every result list has as many entries as its source list. Each
                    ' source list must be non-Nothing for its Count to be read.
                    With .TrackCounter
                        'トラックIDの移送
                        .TrackID = source.TrackCounter.TrackID
                        'トラック種別登録時には必須項目
                        .TrackType = source.TrackCounter.TrackType


                        'For文制御変数
                        Dim CountSeq As Integer = 0

                        '合計カウンタ情報(CTypeCounterCollection)
                        '変換先をNewでインスタンス化
                        .TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        '合計カウンタ情報(CTypeCounterCollection)のカウント
                        For CountSeq = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            ' The explicit Nothing initializer matters. A Visual Basic local
                            ' declared inside a loop without one keeps its value from the previous
                            ' pass, and because ConvertTypeCounter takes dest ByRef, it would then
                            ' overwrite and re-add the same counter object on every pass instead
                            ' of creating a new one.
                            Dim t As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(CountSeq), t))
                        Next

                        'コピーカウンタ情報(CTypeCounterCollection)
                        '変換先をNewでインスタンス化
                        .CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        'コピーカウンタ情報(CTypeCounterCollection)のカウント
                        For CountSeq = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            ' Reset to Nothing for the same reason as in the total counter loop,
                            ' so each copy counter is a separate object.
                            Dim t As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(CountSeq), t))
                        Next

                        'プリントカウンタ情報(CTypeCounterCollection)
                        '変換先をNewでインスタンス化
                        .PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        'プリントカウンタ情報(CTypeCounterCollection)のカウント
                        For CountSeq = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            ' Reset to Nothing so each print counter is a new object rather than
                            ' the previous pass's counter overwritten.
                            Dim t As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(CountSeq), t))
                        Next

                        '送信カウンタ情報(CTypeCounterCollection)
                        '変換先をNewでインスタンス化
                        .ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        '送信カウンタ情報(CTypeCounterCollection)のカウント
                        For CountSeq = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            ' Reset to Nothing so each scan/fax counter is a new object rather
                            ' than the previous pass's counter overwritten.
                            Dim t As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter = Nothing
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(CountSeq), t))
                        Next

                        '用紙サイズ別合計カウンタ情報(CSizeCounterCollection)
                        '変換先をNewでインスタンス化
                        .TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        '用紙サイズ別合計カウンタ情報(CSizeCounterCollection)のカウント
                        For CountSeq = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            ' Reset to Nothing so ConvertSizeCounter creates a new size counter on
                            ' each pass.
                            Dim t As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter = Nothing
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(CountSeq), t))
                        Next
                    End With
                End If

                ' The V50 and V71 edit flags are separate enumerations, so the value is translated
                ' through CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is copied without any mapping between versions.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' Returns the dest that was passed in, or the one created above, so CreateCollection
            ' can add the result directly.
            Return dest
        End Function

        ''' <summary>
        ''' 設定情報(CTrackSetting)の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="IsMonochrome">白黒機かどうか</param>
        ''' <returns></returns>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
            '変換先がNothingの場合は作成
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTrackSetting
            ' Fields are copied one to one into the sub-objects dest already holds (TotalPrint,
            ' BwPrint, FunctionLimit and the others); none of them is created here. source and
            ' each of its sub-objects must be non-Nothing. Because dest is ByRef, a caller passing
            ' a Nothing variable gets the new object back through that variable as well as through
            ' the return value.
            With dest
                '変換元 -> 変換先
                'トラックID()
                .TrackID = source.TrackID
                'トラック種別()
                .TrackType = source.TrackType
                'トラック名()
                .TrackName = source.TrackName
                '管理番号()
                .TrackInfo = source.TrackInfo
                '認証ID使用設定()
                .EnableTrackPassword = source.EnableTrackPassword
                '印刷パスワード()
                .TrackPassword = source.TrackPassword
                '利用停止設定()
                .AccountStop = source.AccountStop

                '印刷可能数設定情報()
                With .TotalPrint
                    '印刷可能数(全体)()
                    .Limit = source.TotalPrint.Limit
                    'の値が0(無制限)の場合は使用不能とする機能()
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '印刷可能数設定情報()
                With .BwPrint
                    'モノクロ印刷()
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    'モノクロ印刷が可能かどうかを見る為の情報()
                    .IsPrint = source.BwPrint.IsPrint
                    'モノクロ印刷可能数()
                    .Limit = source.BwPrint.Limit
                End With
                '印刷可能数設定情報()
                With .ColorPrint
                    'フルカラー印刷を使用不能とする機能()
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    'フルカラー印刷が可能かどうかを見る為の情報()
                    .IsPrint = source.ColorPrint.IsPrint
                    'フルカラー印刷可能数()
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信設定情報()
                With .ColorSend
                    'SEND原稿がフルカラーの場合に使用不能にする設定()
                    .IsSend = source.ColorSend.IsSend
                End With
                'ボックス本数登録制限機能設定情報()
                With .BoxNumberLimit
                    'ボックス本数登録の制限を設定します。()
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    'ボックス本数登録の上限値を設定します。()
                    .Limit = source.BoxNumberLimit.Limit
                    'ボックス本数登録の上限値の有効または無効()
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    'ボックス本数登録の上限値()
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '操作制限機能設定情報()
                With .FunctionLimit
                    'プリンタ機能の使用不能()
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    'スキャン機能の使用不能()
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    '送信機能の使用不能()
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    'コピー機能の使用不能()
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    'Fax送信機能の使用不能()
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    'ボックス機能の使用不能()
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    '装置のパネル上で宛先の手動入力の可/不可()
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    'スキャンtoUSB機能の使用不能()
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '認証デバイスを使用不能にします。()
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    'モバイル機能()
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    'USB機能()
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    'Internet Browser()
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    'ドキュメントファイルをアップロードする()
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    'ドキュメントファイルをダウンロードする()
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' On colour devices the three colour-use values are copied unchanged. On
                    ' monochrome devices a value of "BlackOnly" is widened to "All" for copy,
                    ' print and send, and any other value is copied as is; for example, a
                    ' monochrome source with EnablePrint2 = "BlackOnly" yields "All". EnableScan2
                    ' and EnableFaxSend2 are copied the same way on both kinds of device.
                    If Not IsMonochrome Then
                        'コピー機能に対するカラー機能の可/不可()
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        'プリンタ機能に対するカラー機能の可/不可()
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        '送信機能に対するカラー機能の可/不可()
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'コピー機能に対するカラー機能の可/不可()
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'プリンタ機能に対するカラー機能の可/不可()
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        '送信機能に対するカラー機能の可/不可()
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    'スキャン機能に対するカラー機能の可/不可()
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    'Fax送信機能に対するカラー機能の可/不可()
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                'コピーカスタムパターン１使用設定()
                .CopyCustomPattern.IsEnable = False
                'スキャンカスタムパターン１使用設定()
                .ScanCustomPattern.IsEnable = False
            End With
            ' The result always has CopyCustomPattern and ScanCustomPattern disabled, because
            ' those two IsEnable flags are set to False rather than read from source.
            Return dest
        End Function
#End Region

#Region "型別カウンタコレクション情報(CTypeCounterCollection)"
        ''' <summary>
        ''' 型別カウンタ情報(CTypeCounter)の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            '変換先がNothingの場合は作成
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type code and count unchanged, and source must be non-Nothing.
            ' dest is ByRef, so passing a Nothing variable both creates the counter and stores it
            ' in that variable.
            With dest
                '型別カウンタコード()
                .CounterType = source.CounterType
                'カウンタの値()
                .Count = source.Count
            End With
            ' Callers in this class add the returned object straight to a counter list.
            Return dest
        End Function
#End Region

#Region "用紙サイズコレクション情報(CSizeCounterCollection)"
        ''' <summary>
        ''' 用紙サイズ別カウンタ情報(CSizeCounter)の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            '変換先がNothingの場合は作成
            If dest Is Nothing Then dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the paper size code and count unchanged, and source must be non-Nothing. A
            ' Nothing dest is replaced by a new counter, which is also written back through the
            ' ByRef parameter.
            With dest
                '用紙サイズコード()
                .SizeCode = source.SizeCode
                'カウンタの値()
                .Count = source.Count
            End With
            ' Returned so the caller can add it to TotalSizeCounterList in the same statement.
            Return dest
        End Function
#End Region

    End Class
End Namespace
