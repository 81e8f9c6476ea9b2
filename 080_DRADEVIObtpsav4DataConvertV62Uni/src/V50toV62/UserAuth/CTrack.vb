' Converts V50 track (department) records into their V62 equivalents, either rebuilding a whole
' collection or writing converted items into an existing V62 collection. CreateCollection and
' MoveCollection both go through ConvertItem, which builds or fills one V62 CTrackInfo.
' ConvertItem delegates the settings block to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed down through every
' level and only changes how the copy, print and print-send permissions are converted. No state is
' shared between calls; every method is Shared and works only on its arguments.
#Region "名前空間"

Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Common.CommonEventArgs
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Common.CommonMethod
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.System.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V50toV62.Common

#End Region

Namespace V50toV62.UserAuth

''' <summary>
''' Stateless converter; every member is Shared, so no instance is ever needed.
''' </summary>
Public Class CTrack

#Region " Collectionコンバートメソッド（全件）"

    ''' <summary>
    ''' リストを生成します
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV62.Device.UserAuth.CTrackInfoCollection

        ' The result always starts empty and receives one entry per source item, in source order.
        Dim work As New DataObjectV62.Device.UserAuth.CTrackInfoCollection

        '全数ループコンバート
        For Each sourceItem As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem allocate a fresh V62 object. A
            ' Nothing source item makes ConvertItem return Nothing, and that Nothing is still
            ' added, so the counts of source and result stay equal.
            work.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next

        Return work

    End Function

#End Region

#Region "Collectionコンバートメソッド（部分）"

    ''' <summary>
    ''' リストを移行します
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">変換先リスト</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV62.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        Dim intDestLoopCtr As Integer               '変換先カウンタ
        ' Grown by one slot for each destination entry detected as changed, so it stays Nothing
        ' when no entry qualifies.
        Dim intChangedIndex() As Integer = Nothing  '変更検知インデックス
        Dim intChangedCount As Integer = 0          '変更検知総数
        Dim intItemLoopCtr As Integer = 0           '変換項目カウンタ

        '開始インデックスが変換先の件数を超えていない場合
        If intStartIndex < destList.Count Then

            '開始インデックスループ
            For intDestLoopCtr = intStartIndex To destList.Count - 1

                '変換前件数に変更があるか
                Select Case destList(intDestLoopCtr).EditFlag
                    ' Only entries marked Modified or Appended take part; any other flag is
                    ' skipped and its slot is left untouched.
                    Case EEditFlag.Modified, EEditFlag.Appended
                        '変更されてる
                    Case Else
                        '変更無し
                        Continue For
                End Select

                '変更を検知
                ReDim Preserve intChangedIndex(intChangedCount)
                '変換先のインデックスを格納
                intChangedIndex(intChangedCount) = intDestLoopCtr
                ' Example: with destination flags Registered, Modified, Appended, Registered,
                ' Modified and intStartIndex = 1, the collected indices are {1, 2, 4} and
                ' intChangedCount is 3.
                intChangedCount += 1

            Next

            '変更検知数がある場合
            If intChangedCount > 0 Then

                '変更件数ループ
                For Each source As DataObjectV50.Device.UserAuth.CTrackInfo In sourceList

                    ' Only source items with these V50 flags are used, and they are paired in
                    ' order with the collected destination indices. Continuing the example, the
                    ' first three qualifying source items are written into destList(1),
                    ' destList(2) and destList(4), and the function returns 3.
                    Select Case source.EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ' Once every changed slot has been filled, the loop stops and any
                            ' remaining qualifying source items are ignored.
                            If intItemLoopCtr >= intChangedCount Then Exit For

                            'データ変換
                            ConvertItem(source, destList(intChangedIndex(intItemLoopCtr)), IsMonochrome)

                            '変換項目カウントアップ
                            intItemLoopCtr += 1

                    End Select

                Next

            End If

        End If

        ' Returns how many source items were written into the destination. Returns 0 when the
        ' start-index check fails or no entry is changed. For example, with Count = 5 and
        ' intStartIndex = 5, the check 5 < 5 fails, so nothing is converted.
        Return intItemLoopCtr

    End Function

#End Region

#Region "アイテムコンバートメソッド"

    ''' <summary>
    ''' 単票コンバートメソッド
    ''' </summary>
    ''' <param name="source">コンバート元</param>
    ''' <param name="dest">コンバート先</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV62.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV62.Device.UserAuth.CTrackInfo

        ' A missing source yields Nothing and leaves any supplied destination unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        ' A Nothing destination is replaced by a new object. A supplied one is filled in place,
        ' which is how MoveCollection updates the entries already held in destList.
        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.CTrackInfo
        End If

        Dim intLoopCtr As Integer '汎用カウンタ

        ' Settings are always rebuilt from scratch, because Nothing is passed as the destination
        ' for TrackSetting.
        With dest

            '■TrackSetting
            .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter block, the destination's TrackCounter is not assigned
            ' here, so it keeps whatever the destination object already held.
            If source.TrackCounter IsNot Nothing Then
                '■TrackCounter
                .TrackCounter = New DataObjectV62.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    '■各項目
                    'TotalCounterList
                    '初期化
                    intLoopCtr = 0
                    ' Each counter list is replaced by a new collection rather than appended to,
                    ' so converting into an existing destination never duplicates counters.
                    .TotalCounterList = New CTypeCounterCollection
                    '件数分変換
                    For intLoopCtr = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(intLoopCtr), Nothing))
                    Next

                    'CopyCounterList
                    .CopyCounterList = New CTypeCounterCollection
                    '件数分変換
                    For intLoopCtr = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(intLoopCtr), Nothing))
                    Next

                    'PrintCounterList
                    .PrintCounterList = New CTypeCounterCollection
                    '件数分変換
                    For intLoopCtr = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(intLoopCtr), Nothing))
                    Next

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New CTypeCounterCollection
                    '件数分変換
                    For intLoopCtr = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(intLoopCtr), Nothing))
                    Next

                    ' Size counters follow the same pattern as the type counters above, one new
                    ' V62 entry per source entry.
                    .TotalSizeCounterList = New CSizeCounterCollection

                    For intLoopCtr = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(intLoopCtr), Nothing))
                    Next

                End With
            End If

            '■Info
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' The edit flag is translated by CCommon.GetEditFlag and overwrites the destination's
            ' own flag, including the Modified or Appended flag MoveCollection used to select the
            ' slot.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' The same reference that was passed in (or the newly created one) is returned, so callers
        ' may ignore the return value when they supply dest.
        Return dest

    End Function

    ''' <summary>
    ''' 単票コンバートメソッド
    ''' </summary>
    ''' <param name="source">コンバート元</param>
    ''' <param name="dest">コンバート先</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV62.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so when the caller passes a Nothing variable, that variable is set to the
        ' new object as well.
        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            '■Parameter
            '追加引数なし

            '■各パラメータ
            .TrackID = source.TrackID
            ' The plain track fields, including the password and its enable flag, are copied as-is
            ' with no conversion.
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            '追加
            .AccountStop = source.AccountStop

            ' The nested limit objects are taken from dest and must already exist there; only
            ' their values are copied over.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' The black-and-white and colour print limits are copied field by field; IsMonochrome
            ' does not affect them.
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

            ' The boolean function permissions are copied one-to-one; only the string-valued "…2"
            ' permissions below can be altered.
            With .FunctionLimit

                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                '追加
                'Copy
                If Not IsMonochrome Then
                    ' For colour models, the three permission strings are copied unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    '機種がモノクロの場合は、"BlackOnly"は"All"に変換して登録

                    'Copy
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        ' Example: on a monochrome model, a source EnableCopy2 of "BlackOnly" is
                        ' stored as "All", and any other value such as "None" is copied as-is.
                        ' Print and print-send below follow the same rule.
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    'Print
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    'PrintSend
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                End If

                ' Scan and fax-send permissions are copied unchanged whether or not the model is
                ' monochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            'コピーカスタムパターン
            With .CopyCustomPattern
                ' The copy and scan custom patterns are disabled every time, regardless of the
                ' source settings.
                .IsEnable = False
            End With

            'スキャンカスタムパターン
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' TypeCounter 単票コンバートメソッド
    ''' </summary>
    ''' <param name="source">コンバート元</param>
    ''' <param name="dest">コンバート先</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) _
                                               As DataObjectV62.Device.UserAuth.Parameter.CTypeCounter

        ' The same ByRef create-if-Nothing pattern as ConvertTrackSetting; callers in this class
        ' always pass Nothing, so a new counter is produced each time.
        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            '各パラメータ
            .CounterType = source.CounterType
            ' Only the type key and its count are carried over.
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' SizeCounter 単票コンバートメソッド
    ''' </summary>
    ''' <param name="source">コンバート元</param>
    ''' <param name="dest">コンバート先</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) _
                                               As DataObjectV62.Device.UserAuth.Parameter.CSizeCounter

        ' Same create-if-Nothing pattern, used here for per-paper-size counters.
        If dest Is Nothing Then
            dest = New DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            '各パラメータ
            .SizeCode = source.SizeCode
            ' The size code and its count are copied directly without any mapping between the two
            ' versions.
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region

End Class

End Namespace
