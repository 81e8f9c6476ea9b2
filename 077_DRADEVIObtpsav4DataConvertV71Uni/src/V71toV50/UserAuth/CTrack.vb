' Translates account-tracking records from V71 data objects into V50 ones, either as a new
' collection or by writing into free rows of an existing V50 collection. CreateCollection and
' MoveCollection both hand each record to ConvertItem. ConvertItem rebuilds the settings through
' ConvertTrackSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter. The
' IsMonochrome flag and the app option pass unchanged down this chain and are read only in
' ConvertTrackSetting, where they can narrow colour permissions. Every method is Shared and keeps
' no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Namespace V71toV50.UserAuth
''' <summary>
''' Converts one account-tracking record, with its settings, limits, function permissions and usage
''' counters, from the V71 data objects to the V50 ones. It also fills empty rows of an existing V50
''' list.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' オブジェクトコレクションを新規コレクションにコピー
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks> 
    ''' </remarks>
    Public Shared Function CreateCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                    ByVal IsMonochrome As Boolean _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

        '戻り値用コレクションを新規作成
        Dim colBuff As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
        ' vDest holds each source item in turn, and the order of sourceList is kept; a Nothing
        ' item adds a Nothing entry, because ConvertItem returns Nothing for it.
        For Each vDest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo In sourceList

            ' Passing Nothing as dest makes ConvertItem create a new V50 record, so each entry of
            ' the result is a newly built object rather than a row of some existing list.
            colBuff.Add(ConvertItem(vDest, Nothing, oAppOption, IsMonochrome) _
                    )
        Next

        ' An empty sourceList gives an empty, non-null collection.
        Return colBuff

    End Function

    ''' <summary>
    ''' オブジェクトコレクション移送
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function MoveCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean _
                ) As Integer

        ' Works in two passes. First it records the indexes of destList rows from intStartIndex
        ' onward that count as free, then it writes qualifying source items into those rows in
        ' order. Rows are overwritten in place through ConvertItem, so destList keeps its length
        ' and its other rows. Example: Count 6 and start 2, with row flags NotRegistered,
        ' Modified, Appended, NotRegistered, give free rows 2, 4 and 5. Four source items flagged
        ' Appended, Modified, Deleted, Appended then fill rows 2, 4 and 5, the fourth stops the
        ' loop, and 3 is returned.
        Dim i As Integer
        'データなし埋め込み開始行配列
        Dim iDumyRows() As Integer = Nothing
        'データなし埋め込み開始行配列数
        Dim iDumyRowMax As Integer = 0
        '移送元リストカウンター
        Dim iSourIndex As Integer = 0
        Dim vSourceData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo
        ' If the start is past the last index, or no free row is found, nothing is written and 0
        ' is returned.
        With destList
            '開始インデックスが最終行以前の場合
            If intStartIndex <= .Count - 1 Then
                '移送先コレクションのデータなしの行リストを取得
                For i = intStartIndex To .Count - 1
                    ' Only V50 Appended and NotRegistered rows are treated as free; rows with any
                    ' other flag are left untouched. ReDim Preserve grows the index array by one
                    ' per hit, so after n hits it holds n indexes in ascending row order.
                    Select Case .Item(i).EditFlag

                        'データなしの行の場合
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered

                            'データなし行配列のインデックスを繰り延べ
                            ReDim Preserve iDumyRows(iDumyRowMax)
                            'データなし行の行番号を格納
                            iDumyRows(iDumyRowMax) = i
                            'データなし行の数を1カウントアップ
                            iDumyRowMax = iDumyRowMax + 1
                    End Select

                Next

                'データなし行がある場合
                If iDumyRowMax > 0 Then

                    '移送元コレクションから1件ずつ取り出し
                    For Each vSourceData In sourceList

                        ' Only source items flagged Add, Update or Delete use up an empty row.
                        ' Other items are skipped and do not advance the counter. Such items beyond
                        ' the last empty row are not written.
                        Select Case vSourceData.EditFlag

                            'データあり要素の場合
                            Case _
                                DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted

                                '移送先コレクションの該当インデックスのデータなし要素にデータセット
                                If iSourIndex >= iDumyRowMax Then Exit For
                                ' The existing V50 row object is passed as dest, so ConvertItem
                                ' changes it in place and its return value is not needed. The row
                                ' keeps its position in destList, but its TrackSetting is replaced
                                ' by a new object and its edit flag becomes the translated source
                                ' flag.
                                ConvertItem(vSourceData, .Item(iDumyRows(iSourIndex)), oAppOption, IsMonochrome)
                                '移送元リストカウンタを1カウントアップ
                                iSourIndex = iSourIndex + 1

                        End Select
                    Next

                End If
            End If

        End With

        ' Returns how many source items were written, which equals the number of free rows used; a
        ' caller can compare it with the number of qualifying source items to see how many found
        ' no row.
        Return iSourIndex

    End Function

    ''' <summary>
    ''' オブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CTrackInfo, _
                                    ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) _
                               As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

        ' Builds or updates one V50 record from a V71 record. A Nothing dest gets a new object;
        ' otherwise the given object is changed and returned. Settings are always rebuilt,
        ' counters only when the source has them, and the edit flag and counter-clear flag are set
        ' last.
        Dim i As Integer

        ' A Nothing source returns Nothing before any object is created, so a passed-in dest stays
        ' unchanged.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
        End If
        With dest

            ' A new settings object is built here even when dest already has one, so the old
            ' settings object is dropped rather than updated. source.TrackSetting must be
            ' non-null, since ConvertTrackSetting reads its members without a check.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            ' When the source has no counters, the existing TrackCounter on dest is left as it
            ' was; otherwise a new counter object replaces it, so no old counter entries survive.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    'トータルカウンタのコレクションを作成する
                    i = 0
                    ' Each counter list on the source must be non-null. Entries are converted one
                    ' by one in index order, so a source list of 3 entries gives a V50 list of the
                    ' same 3 values in the same order.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1

                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    'コピーカウントのコレクションを作成する
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1

                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    'プリントカウントのコレクションを作成する
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1

                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    'スキャンファクスカウントのコレクションを作成する
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1

                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    'サイズ別総カウントのコレクションを作成する
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies the size code and
                    ' count, instead of the type-counter converter.
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1

                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated from the V71 enum to the V50 enum, not copied directly,
            ' because the two enum types differ.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV50.Common.CCommon.GetEditFlag(source.EditFlag)
            ' Copied as is, so a counter-clear request set on the V71 record carries over to the
            ' V50 one.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function

    ''' <summary>
    ''' オブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting( _
                                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) _
                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

        ' Copies one V71 settings object into a V50 one, creating the V50 object when dest is
        ' Nothing. Because dest is ByRef, a caller that passes a variable also gets the new object
        ' in that variable. source and each of its sub-objects must be non-null. The nested With
        ' blocks write into the TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
        ' FunctionLimit objects that dest already holds; none of them are created here.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            'トータル印刷
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'モノクロ印刷
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'カラー印刷
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'ボックス最大数
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' V50 object gets all four values unchanged.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            '機能制限
            With .FunctionLimit
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                'デバイスがモノクロで、かつカラーのファンクションを一括に変換するがfalseのとき
                If IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then

                    ' In this branch, each of the three print-type permissions maps the value All
                    ' to BlackOnly and passes any other value through: EnableCopy2 All becomes
                    ' BlackOnly, while BlackOnly stays BlackOnly. Because of AndAlso, oAppOption
                    ' is read only when IsMonochrome is True, so a Nothing option does no harm
                    ' when IsMonochrome is False.
                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        .EnableCopy2 = "BlackOnly"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If source.FunctionLimit.EnablePrint2 = "All" Then
                        .EnablePrint2 = "BlackOnly"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "All" Then
                        .EnablePrintSend2 = "BlackOnly"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                Else
                    ' Outside that case the three values are copied unchanged, including All.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                End If
                ' Scan and fax-send permissions are never narrowed by the monochrome rule.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' タイプ別カウンターのオブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        '移送先オブジェクトが未定義の場合新規生成する
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        ' Copies the counter type and count into dest, creating dest when it is Nothing; source
        ' must be non-null. ConvertItem always passes Nothing, so each call there yields a new
        ' counter object.
        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest

    End Function

    ''' <summary>
    ''' サイズ別総カウンターのオブジェクト変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        '移送先オブジェクトが未定義の場合新規生成する
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        ' Uses the same pattern for the size code and count; each source entry must be non-null,
        ' because its members are read without a check.
        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest

    End Function

End Class
End Namespace
