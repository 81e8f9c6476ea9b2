' Converts V51 user-authentication track records into their V65 counterparts, either as a new
' collection or by overwriting selected entries of an existing one. CreateCollection converts
' every source item into a fresh destination. MoveCollection picks the destination entries flagged
' Modified or Appended from a start index and fills them, in order, from the eligible source
' items. Both paths go through ConvertItem, which rebuilds the setting with ConvertTrackSetting
' and each counter list with ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is
' passed all the way down and changes only how three FunctionLimit values are mapped.
Namespace V51toV65.UserAuth
''' <summary>
''' Holds only Shared functions and no fields, so calls share no state beyond the objects passed in.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' 新しくプロパティオブジェクトを作成し、オブジェクトのコレクションを返します。
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクトコレクション。</param>
    ''' <returns>フィールドにデータが格納されたオブジェクトコレクション。</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection

        ' A new collection is built on every call, with one entry per source item in source order;
        ' a Nothing element in sourceList makes ConvertItem return Nothing, and that Nothing is
        ' what gets added.
        Dim destList As New DataObjectV65.Device.UserAuth.CTrackInfoCollection

        For Each source As DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a new V65 instance for
            ' each item.
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' 変更/追加されたオブジェクトを移し替えます。
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクトコレクション。</param>
    ''' <param name="destList">変換先オブジェクトコレクション。</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>移し替えた件数。</returns>
    ''' <remarks>変換先オブジェクトを新しく生成せず、格納されたオブジェクトのプロパティに移し替えます。</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

        Dim i As Integer = 0
        Dim intCount As Integer = 0
        ' Holds, in ascending order, the destination indices found to be Modified or Appended;
        ' intCount is its length and intAddCount the number of those entries actually overwritten,
        ' which is returned.
        Dim intTarget() As Integer = Nothing
        Dim intAddCount As Integer = 0

        ' データを移し替え
        With destList

            ' Index結果を元に追加されているかどうかを判定する。
            If intStartIndex <= .Count - 1 Then

                For i = intStartIndex To .Count - 1
                    ' The Modified and Appended branches are empty so they fall through to the
                    ' recording below, while every other flag skips the index.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else
                            Continue For
                    End Select

                    ' 変更/追加があった場合のオブジェクトの配列番号を記録
                    ReDim Preserve intTarget(intCount)
                    intTarget(intCount) = i

                    intCount += 1
                Next

                ' 変更/追加された項目がある場合
                If intCount > 0 Then

                    ' 変換元の修正分と追加分を新インスタンスにコピー
                    For Each source As DataObjectV51.Device.UserAuth.CTrackInfo In sourceList
                        ' Only Registered, Modified or Appended source items are consumed, one per
                        ' recorded destination slot, so the pairing is purely positional, not by
                        ' key.
                        Select Case source.EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops once every recorded slot has been filled; if the source
                                ' has fewer eligible items, the remaining slots keep their old
                                ' contents and the return value is smaller than intCount.
                                If intAddCount >= intCount Then Exit For
                                ' The existing destination object is written in place, so the
                                ' returned reference is not needed. With targets {3, 4} and source
                                ' flags Appended A, an ineligible one, Modified B, Registered C, A
                                ' goes into index 3, B into index 4, the loop exits at C and the
                                ' function returns 2.
                                ConvertItem(source, .Item(intTarget(intAddCount)), IsMonochrome)
                                intAddCount += 1
                        End Select
                    Next

                End If
            End If
        End With

        Return intAddCount

    End Function

    ''' <summary>
    ''' オブジェクトタイプ別の変換処理を呼び分けます。
    ''' </summary>
    ''' <param name="source">入力元オブジェクト。</param>
    ''' <param name="dest">移し替え結果。</param>
    ''' <returns>変換された移し替え結果のオブジェクト。</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo

        ' 入力オブジェクトがない場合は処理を行わない。
        If source Is Nothing Then
            ' A missing source yields Nothing, and no destination is created or touched.
            Return Nothing
        End If

        ' 出力オブジェクトがない場合はインスタンスを生成。
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.CTrackInfo
        End If

        Dim i As Integer
        With dest

            ' 部門設定
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' 部門カウンター
            If Not source.TrackCounter Is Nothing Then

                ' A new counter object replaces any previous one, so the lists below are rebuilt
                ' rather than merged with old values.
                .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID              ' 部門ID
                    .TrackType = source.TrackCounter.TrackType          ' 部門区分

                    i = 0                                               ' 合計枚数
                    ' Each of the five counter lists is created empty and then filled with one
                    ' converted counter per source entry, in source order; an empty source list
                    ' gives an empty list.
                    .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    ' コピー枚数
                    .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    ' プリント枚数
                    .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    ' スキャン枚数
                    .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    ' サイズ枚数
                    .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next

                End With

            End If

            ' 共通項目
            .EditFlag = DataConvertV65.UnityToUnity.V51toV65.Common.CCommon.GetEditFlag(source.EditFlag)
            ' Copied whether or not a track counter was present.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' Returns either the instance that was passed in or the one created above.
        Return dest

    End Function

    ''' <summary>
    ''' オブジェクトの変換処理。
    ''' </summary>
    ''' <param name="source">入力元オブジェクト。</param>
    ''' <param name="dest">移し替え結果。</param>
    ''' <returns>変換された移し替え結果のオブジェクト。</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting

        ' 出力オブジェクトがない場合はインスタンスを生成。
        If dest Is Nothing Then
            ' dest is ByRef, so a caller's variable receives the new instance; ConvertItem passes
            ' a literal Nothing and uses only the return value.
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest

            ' データの移し替え
            .TrackID = source.TrackID                           ' 部門ID
            .TrackType = source.TrackType                       ' 部門区分
            .TrackName = source.TrackName                       ' 部門名
            .TrackInfo = source.TrackInfo                       ' コメント
            .EnableTrackPassword = source.EnableTrackPassword   ' 部門パスワード利用有無
            .TrackPassword = source.TrackPassword               ' 部門パスワード
            .AccountStop = source.AccountStop                   ' 部門停止中区分

            ' The values are written into the destination's own TotalPrint, BwPrint, ColorPrint,
            ' ColorSend, BoxNumberLimit and FunctionLimit sub-objects, not into newly assigned
            ' ones.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit                ' 合計枚数
                .IsLimitOn = source.TotalPrint.IsLimitOn        ' 合計枚数利用有無
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn           ' 白黒枚数利用有無
                .IsPrint = source.BwPrint.IsPrint               ' 白黒プリント利用有無
                .Limit = source.BwPrint.Limit                   ' 白黒枚数
            End With

            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn        ' カラー枚数利用有無
                .IsPrint = source.ColorPrint.IsPrint            ' カラープリント利用有無
                .Limit = source.ColorPrint.Limit                ' カラー枚数指定値
            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend           ' カラー送信利用有無
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn    ' Box枚数利用有無
                .Limit = source.BoxNumberLimit.Limit            ' Box枚数指定値
                .LimitOn = source.BoxNumberLimit.LimitOn        ' BOX枚数オプション設定
                .LimitValue = source.BoxNumberLimit.LimitValue  ' BOXオプション設定値
            End With

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint              ' プリントボタン利用設定有無
                .IsEnableScan = source.FunctionLimit.IsEnableScan                ' スキャン(集計無し)利用設定有無
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend      ' 受信フォルダからプリント可能設定(集計無し)有無
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy                ' コピーの利用設定有無
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend          ' ファクス送信の利用設定有無
                .IsEnableBox = source.FunctionLimit.IsEnableBox                  ' BOXの利用設定有無
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput    ' アドレス帳以外の宛先指定設定
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb      ' USBメモリスキャン
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice    ' 本体ユーザー認証設定
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint  ' モバイルプリント
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead          ' USBメモリ読み込みの利用設定有無
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser    ' Webブラウザーの利用設定有無
                ' For a colour device the three new-style usage settings are copied verbatim.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2                  ' 新コピーの使用設定
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2                ' 新プリントの使用設定
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2        ' 新プリントの使用設定(受信フォルダからプリント)
                Else
                    ' For a monochrome device each of the three settings maps "BlackOnly" to "All"
                    ' and copies any other value unchanged; for example, EnablePrint2 "BlackOnly"
                    ' becomes "All", while "All" stays "All".
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"                                         ' 新コピーの使用設定
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2              ' 新コピーの使用設定
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"                                        ' 新プリントの使用設定
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2            ' 新プリントの使用設定
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"                                    ' 新プリントの使用設定(受信フォルダからプリント)
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2    ' 新プリントの使用設定(受信フォルダからプリント)
                    End If
                End If
                ' Scan and fax settings are copied unchanged whatever the value of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2                  ' 新スキャンの使用設定
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2            ' 新FAX送信の使用設定
            End With

            With .CopyCustomPattern
                ' The copy and scan colour-condition patterns are always disabled, and no source
                ' field is read for them.
                .IsEnable = False                                                ' コピー時の色利用条件の使用
            End With

            With .ScanCustomPattern
                .IsEnable = False                                                ' スキャン時の色利用条件の使用
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' オブジェクトの変換処理。
    ''' </summary>
    ''' <param name="source">入力元オブジェクト。</param>
    ''' <param name="dest">移し替え結果。</param>
    ''' <returns>変換された移し替え結果のオブジェクト。</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

        ' 出力オブジェクトがない場合はインスタンスを生成。
        If dest Is Nothing Then
            ' Follows the same ByRef pattern as ConvertTrackSetting; ConvertItem always passes
            ' Nothing, so each counter is a new object.
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest

            ' データの移し替え
            .CounterType = source.CounterType                               ' カウンタ区分
            ' The count is copied directly, with no range check or unit conversion.
            .Count = source.Count                                           ' 枚数値

        End With

        Return dest

    End Function

    ''' <summary>
    ''' オブジェクトの変換処理。
    ''' </summary>
    ''' <param name="source">入力元オブジェクト。</param>
    ''' <param name="dest">移し替え結果。</param>
    ''' <returns>変換された移し替え結果のオブジェクト。</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter

        ' 出力オブジェクトがない場合はインスタンスを生成。
        If dest Is Nothing Then
            ' Creates a new size counter when none is given; the size code and count are then
            ' copied as they are.
            dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest

            ' データの移し替え
            .SizeCode = source.SizeCode                                     ' サイズコード
            .Count = source.Count                                           ' 枚数値

        End With

        Return dest

    End Function

End Class
End Namespace
