' Converts V422 track information, meaning per-track settings and usage counters, into the V53
' object model. It can either build a new collection or write into selected items of an existing
' V53 collection. CreateCollection and MoveCollection hand each source item to ConvertItem.
' ConvertItem delegates the setting to ConvertTrackSetting and each counter to ConvertTypeCounter
' or ConvertSizeCounter. All members are shared and keep no state between calls. The device's
' monochrome flag is passed down unchanged and is read only by ConvertTrackSetting, where it
' decides the function-limit values.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V422toV53.Common

Namespace V422toV53.UserAuth

Public Class CTrack
#Region "==================== Public Method ==================="

    '-------------------------------------------------------------------
    '　機能：トラック情報コレクションオブジェクトを作成する
    '　引数：[IN]sourceList：旧トラック情報コレクションオブジェクト
    '　　　：[IN]IsMonochrome：機器のモノクロ有無flag
    '  戻値：新トラック情報コレクションオブジェクト
    '-------------------------------------------------------------------
    Public Shared Function CreateCollection( _
                    ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                    ByVal IsMonochrome As Boolean) _
            As DataObjectV53.Device.UserAuth.CTrackInfoCollection

        'インスタンス生成
        Dim destList As New DataObjectV53.Device.UserAuth.CTrackInfoCollection

        ' Passing Nothing as the target gives each source item its own new V53 object, appended in
        ' source order; an empty source list yields an empty collection.
        For Each source As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next

        ' The caller gets a brand-new collection here, whereas MoveCollection writes into items of
        ' a collection the caller already holds.
        Return destList

    End Function

    '-------------------------------------------------------------------
    '　機能：トラック情報コレクション情報を移送する
    '　引数：[IN]sourceList：旧トラック情報コレクションオブジェクト
    '　　　：[IN/OUT]destList：新トラック情報コレクションオブジェクト
    '　　　：[IN]intStartIndex：変換先開始位置段
    '　　　：[IN]IsMonochrome：機器のモノクロ有無flag
    '  戻値：移送件数
    '-------------------------------------------------------------------
    Public Shared Function MoveCollection( _
                    ByVal sourceList As DataObjectV422.Device.UserAuth.CTrackInfoCollection, _
                    ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                    ByVal intStartIndex As Integer, _
                    ByVal IsMonochrome As Boolean) _
            As Integer

        Dim i As Integer
        Dim idx As Integer
        ' intArr stays Nothing until the first eligible slot is found, and idx always equals its
        ' length, so idx = 0 means there are no target slots.
        Dim intArr() As Integer = Nothing

        '配列カウンタクリア
        idx = 0

        '戻り値初期化
        MoveCollection = 0

        ' Work runs only when intStartIndex is at or below destList.Count - 1. Otherwise nothing changes
        ' and 0 is returned. Items are filled in place, so this method never replaces the
        ' collection reference even though it is ByRef.
        With destList

            '開始位置段＞現在のコレクション件数の場合は処理終了
            If intStartIndex <= .Count - 1 Then

                '移送先[変更]位置を取得する
                For i = intStartIndex To .Count - 1
                    ' Only items flagged Modified or Appended in the V53 list count as targets,
                    ' and they are collected in ascending index order.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve grows the array by one element per match and keeps
                            ' the indexes already stored.
                            ReDim Preserve intArr(idx)
                            intArr(idx) = i
                            idx = idx + 1
                    End Select
                Next

                '1件でも変更 or 追加があった場合
                If idx > 0 Then

                    '移送元情報を順次変換する
                    For Each source As DataObjectV422.Device.UserAuth.CTrackInfo In sourceList

                        ' Only sources flagged Registered or Deleted are converted; the rest are
                        ' skipped without using a slot. Example: destList has 5 items,
                        ' intStartIndex = 2, and items 2 and 4 are Modified, so intArr = {2, 4}.
                        ' With three Registered sources, the first fills item 2, the second fills
                        ' item 4, and the third hits the exit check, so 2 is returned.
                        Select Case source.EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted

                                'トラック情報変換実行
                                If MoveCollection >= idx Then Exit For
                                ' The existing item is updated in place. Its TrackSetting becomes
                                ' a new object, its TrackCounter is replaced only when the source
                                ' has one, and its EditFlag is overwritten from the source flag
                                ' through CCommon.GetEditFlag.
                                ConvertItem(source, .Item(intArr(MoveCollection)), IsMonochrome)
                                ' The return value is also the slot cursor. Qualifying sources
                                ' beyond the collected slots are left out.
                                MoveCollection += 1

                        End Select

                    Next

                End If

            End If

        End With

    End Function


    '-------------------------------------------------------------------
    '　機能：トラック情報を移送する
    '　引数：[IN]source：変換前トラック情報オブジェクト
    '　　　：[OUT]dest：変換後トラック情報オブジェクト
    '　　　：[IN]IsMonochrome：機器のモノクロ有無flag
    '　戻値：変換後トラック情報オブジェクト
    '-------------------------------------------------------------------
    Public Shared Function ConvertItem( _
                    ByVal source As DataObjectV422.Device.UserAuth.CTrackInfo, _
                    ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, _
                    ByVal IsMonochrome As Boolean) _
            As DataObjectV53.Device.UserAuth.CTrackInfo

        Dim i As Integer

        ' A missing source yields Nothing, so a target passed by the caller is left untouched.
        If IsNothing(source) Then Return Nothing
        ' dest is ByVal, so an object created here reaches the caller only through the return
        ' value, which is how CreateCollection picks it up.
        If IsNothing(dest) Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo

        ' TrackSetting is always rebuilt as a fresh object because Nothing is passed as its
        ' target, even when dest is an existing item.
        With dest

            'トラック設定情報
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            'トラックカウンタ情報
            If Not IsNothing(source.TrackCounter) Then

                ' When the source has no counter, dest keeps whatever TrackCounter it already had,
                ' which matters for in-place updates from MoveCollection. Otherwise a fresh
                ' counter with five fresh lists is built.
                .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter

                    '項目移送
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0

                    'トータルカウンタコレクション情報
                    .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    ' Each list is copied element by element in source order through a new V53
                    ' counter; an empty source list gives a loop bound of -1 and leaves the new
                    ' list empty.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter( _
                                                    source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    'コピーカウンタコレクション情報
                    .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter( _
                                                    source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    'プリントカウンタコレクション情報
                    .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter( _
                                                    source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    'スキャン/ファックスカウンタコレクション情報
                    .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter( _
                                                    source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'トータル用紙サイズカウンタコレクション情報
                    .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection

                    ' Size counters go through ConvertSizeCounter, which carries SizeCode instead
                    ' of CounterType.
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter( _
                                                    source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With

            End If

            'その他項目
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear


        End With

        Return dest

    End Function

    '-------------------------------------------------------------------
    '　機能：トラック設定情報を移送する
    '　引数：[IN]source：変換前トラック設定情報オブジェクト
    '　　　：[OUT]dest：変換後トラック設定情報オブジェクト
    '               IsMonochrome：機器のモノクロ有無flag
    '　戻値：変換後トラック設定情報オブジェクト
    '-------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting( _
                    ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTrackSetting, _
                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                    ByVal IsMonochrome As Boolean) _
            As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a newly created setting also replaces the caller's variable;
        ' ConvertItem passes Nothing, so from there a new object is always returned.
        If IsNothing(dest) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        With dest

            ' Identity, password and stop fields are copied one to one. The limit blocks below
            ' assign into the existing sub-objects of dest field by field rather than replacing
            ' them.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            '▼トータルプリント制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'Bwプリント
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'カラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            '文書ボックス制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '機能制限
            With .FunctionLimit

                ' On colour devices, copy, scan and print share one value. It is "All" whenever
                ' colour printing was allowed, whether or not black-and-white was. It is
                ' "BlackOnly" when only black-and-white was allowed and "Off" when neither was.
                ' Fax send and print send follow ColorSend.IsSend alone. Example:
                ' ColorPrint.IsPrint = False, BwPrint.IsPrint = True and IsSend = False give
                ' "BlackOnly" for all five values.
                If Not IsMonochrome Then

                    'Monotone以外

                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If

                Else

                    'Monotone
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"

                    ' On monochrome devices, copy, print and print send are "All" without looking
                    ' at the print flags. Only scan and fax send follow ColorSend.IsSend, so the
                    ' example above gives "All" for those three and "BlackOnly" for scan and fax
                    ' send.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End If

            End With

            'ｺﾋﾟｰｶｽﾀﾑﾊﾟｽﾜｰﾄﾞ認証
            With .CopyCustomPattern
                '有効無効
                .IsEnable = False
            End With

            'SCANカスタムパスワード認証
            With .ScanCustomPattern
                '有効無効
                .IsEnable = False
            End With

        End With

        ' Both custom password patterns have been switched off regardless of the source, so a
        ' converted setting never has them enabled.
        Return dest

    End Function

    '-------------------------------------------------------------------
    '　機能：タイプカウンタ情報を移送する
    '　引数：[IN]source：変換前タイプカウンタオブジェクト
    '　　　：[OUT]dest：変換後タイプカウンタオブジェクト
    '　戻値：変換後タイプカウンタオブジェクト
    '-------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter( _
                    ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        ' Callers in this class always pass Nothing, so each source counter gets its own new V53
        ' counter; since dest is ByRef, a created object also replaces the caller's variable.
        If IsNothing(dest) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        With dest
            ' Only the counter type and its count are carried across.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    '-------------------------------------------------------------------
    '　機能：サイズカウンタ情報を移送する
    '　引数：[IN]source：変換前サイズカウンタオブジェクト
    '　　　：[OUT]dest：変換後サイズカウンタオブジェクト
    '　戻値：変換後サイズカウンタオブジェクト
    '-------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter( _
                    ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        ' Follows the same pattern as ConvertTypeCounter: a new object is created when none is
        ' given, then SizeCode and Count are copied.
        If IsNothing(dest) Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

#End Region


End Class
End Namespace
