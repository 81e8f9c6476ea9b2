' Converts V72 user-authentication track data objects into their V64 counterparts.
' CreateCollection builds a new V64 collection from every source item. MoveCollection instead
' writes source data into existing destination entries that are flagged as edited. Both go through
' ConvertItem, which calls ConvertTrackSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter to rebuild each counter list. The IsMonochrome argument and the app option
' together decide whether the "All" copy and print permissions become "BlackOnly".
Option Explicit On
Option Strict On

Namespace V72toV64.UserAuth

''' <summary>
''' V72派生モデルの本体クラスを表す
''' </summary>
''' <remarks></remarks>
Public Class CTrack
    ''' <summary>
    ''' Passes Nothing as the destination so that ConvertItem allocates a fresh V64 object per
    ''' source item. Source order is kept, and an empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV64.Device.UserAuth.CTrackInfoCollection
        ' A new collection is built on every call, so nothing already held by the caller is
        ' touched.
        Dim returnList As New DataObjectV64.Device.UserAuth.CTrackInfoCollection
        For Each intemSrc As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
            returnList.Add(ConvertItem(intemSrc, Nothing, oAppOption, IsMonochrome))
        Next
        Return returnList
    End Function

    ''' <summary>
    ''' Pairs destination slots with source items in order and returns how many slots were
    ''' overwritten. Example: with dest Count 5 and intStartIndex 2, Modified or Deleted entries at
    ''' 2 and 4 give slots {2, 4}. If three source items are Registered, Modified or Appended, the
    ''' first two overwrite dest(2) and dest(4) and the third stops the loop, so the result is 2.
    ''' Source items with any other flag are skipped without using up a slot.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                           ByRef destList As DataObjectV64.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As Integer
        'Destのポインタ
        Dim intEditPoint As Integer()
        ' Number of qualifying destination slots found, which is also the filled length of
        ' intEditPoint.
        Dim intEditPointCount As Integer = 0
        ' Index of the next slot to fill; once the loops end it holds the count that is returned.
        Dim intEditPointProgress As Integer = 0

        With destList
            ' Runs only when at least one destination entry lies from intStartIndex onward.
            ' Otherwise nothing is overwritten and 0 is returned.
            If intStartIndex < .Count Then
                For inti As Integer = intStartIndex To .Count - 1
                    ' Only Modified and Deleted destination entries can be overwritten; entries
                    ' with any other flag keep their data.
                    Select Case .Item(inti).EditFlag
                        Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Grows the array by one element per match. If nothing matches, the
                            ' array stays Nothing, which is why the later pass runs only when
                            ' intEditPointCount is above zero.
                            ReDim Preserve intEditPoint(intEditPointCount)
                            intEditPoint(intEditPointCount) = inti
                            intEditPointCount += 1
                    End Select
                Next

                'touchPanelからの情報を、policyへ上書き保存
                If intEditPointCount > 0 Then
                    For Each itemSource As DataObjectV72.Device.UserAuth.CTrackInfo In sourceList
                        Select Case itemSource.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Checked before converting, so once every slot is used the
                                ' remaining qualifying source items are ignored rather than
                                ' indexing past the array.
                                If intEditPointProgress >= intEditPointCount Then Exit For
                                ' The existing destination object is passed in and updated in
                                ' place, so the return value is not needed. This also replaces
                                ' that entry's EditFlag with the mapped source flag.
                                ConvertItem(itemSource, .Item(intEditPoint(intEditPointProgress)), oAppOption, IsMonochrome)
                                intEditPointProgress += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Stays 0 when intStartIndex is at or past the end, or when no destination entry
        ' qualifies.
        Return intEditPointProgress
    End Function
    ''' <summary>
    ''' DataObjectのオブジェクト生成、情報変換メソッド(V72→V64)
    ''' </summary>
    ''' <param name="source">変換元データオブジェクト(V72)</param>
    ''' <param name="dest">変換先データオブジェクト(V64)</param>
    ''' <returns>変換済みデータオブジェクト</returns>
    Public Shared Function ConvertItem( _
                ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, _
                ByVal dest As DataObjectV64.Device.UserAuth.CTrackInfo, _
                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                    ByVal IsMonochrome As Boolean) As DataObjectV64.Device.UserAuth.CTrackInfo
        ' A Nothing source yields Nothing, and no destination object is created for it.
        If source Is Nothing = True Then
            Return Nothing
        End If

        ' A supplied destination is reused and overwritten field by field, which is how
        ' MoveCollection updates its entries in place.
        If dest Is Nothing = True Then
            dest = New DataObjectV64.Device.UserAuth.CTrackInfo()
        End If
        With dest
            '典拠文書「PlugIn　Software Detail Design V72.xlsx」の「クラス図」に
            '記載されているソース定義順に記述する事。

            'TrackSetting 
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

            'TrackCounter 
            'V65以降で使用。コンテンツ側の変換で真値をセット
            If source.TrackCounter IsNot Nothing Then
                ' A new counter object replaces any previous one. When the source has no
                ' TrackCounter, a reused destination keeps its old counter and a new destination
                ' leaves it unset.
                .TrackCounter = New DataObjectV64.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    'TrackID 
                    .TrackID = source.TrackCounter.TrackID
                    'TrackType 
                    .TrackType = source.TrackCounter.TrackType

                    ' One index variable is shared by all five list loops; each For resets it to
                    ' 0.
                    Dim intIndexCount As Integer = 0

                    'TotalCounterList 
                    '総量用の積算枚数情報コレクション
                    .TotalCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each V64 list is rebuilt from scratch with one converted counter per source
                    ' entry, in the same order. The source lists must therefore be present.
                    For intIndexCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                            ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndexCount), Nothing))
                    Next
                    'CopyCounterList 
                    'コピー用の積算枚数情報コレクション
                    .CopyCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndexCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                            ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndexCount), Nothing))
                    Next
                    'PrintCounterList 
                    'プリント用の積算枚数情報コレクション
                    .PrintCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndexCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                            ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndexCount), Nothing))
                    Next
                    'ScanFaxCounterList 
                    'スキャン_Fax用の積算枚数情報コレクション
                    .ScanFaxCounterList = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndexCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                            ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndexCount), Nothing))
                    Next
                    'TotalSizeCounterList 
                    '総量用の積算枚数(用紙サイズ別)情報コレクション
                    .TotalSizeCounterList = New DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection()
                    ' Size-based totals hold size counters rather than type counters, so they go
                    ' through ConvertSizeCounter.
                    For intIndexCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                            ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndexCount), Nothing))
                    Next
                End With
            End If

            '編集フラグ
            '関連する値あり
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            'IsExecuteCounterClear
            'カウンタクリア実施フラグ
            '関連する値あり
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' Either the caller's object, now updated, or the one created above.
        Return dest
    End Function

    ''' <summary>
    ''' Copies every setting field from source into dest, creating dest when Nothing. The source
    ''' must not be Nothing because its members are read without a check. The nested groups such as
    ''' TotalPrint and FunctionLimit are written into objects the destination already holds, not
    ''' newly allocated here.
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting, _
                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                ByVal IsMonochrome As Boolean) As DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing = True Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID 'グループID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword 'パスワード設定
            .TrackPassword = source.TrackPassword 'パスワード

            ' Copied unchanged, like the other top-level fields.
            .AccountStop = source.AccountStop

            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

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

            .ColorSend.IsSend = source.ColorSend.IsSend

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both forms of the box limit, the flag and value pair and the LimitOn and
                ' LimitValue pair, are carried over.
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                'アドレス帳の手動登録を許可
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                'Web Browser機能
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                '他の認証装置による自動ログインを許可
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

                '印刷ジョブ実行を許可
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                '外部メモリー(USB)の読み込みを許可
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                'ファイルアップロードを許可
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload

                'ファイルダウンロードを許可
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                'IsColor==falseの時 且つ BulkFunctionConvertTrueIsColor を設定しているか判定。
                If True = IsMonochrome AndAlso Not oAppOption.BulkFunctionConvertTrueIsColor Then
                    ' Applies only when IsMonochrome is True and BulkFunctionConvertTrueIsColor is
                    ' False. For example, EnableCopy2 "All" becomes "BlackOnly", while any other
                    ' value, including differently cased text, is copied as is. The comparison is
                    ' binary and case-sensitive.
                    If source.FunctionLimit.EnableCopy2 = "All" Then
                        .EnableCopy2 = "BlackOnly"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    ' The same "All" to "BlackOnly" rule is applied to the print permission.
                    If source.FunctionLimit.EnablePrint2 = "All" Then
                        .EnablePrint2 = "BlackOnly"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    ' The same rule is applied to the print-send permission.
                    If source.FunctionLimit.EnablePrintSend2 = "All" Then
                        .EnablePrintSend2 = "BlackOnly"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                Else
                    ' Values are copied unchanged. Because AndAlso short-circuits, oAppOption is
                    ' read only when IsMonochrome is True.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If

                ' Scan and fax-send permissions are never downgraded by the monochrome rule.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when Nothing. ConvertItem always
    ''' passes Nothing, so each call yields a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing = True Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            'CounterType カウンタタイプ
            .CounterType = source.CounterType
            'Count カウンタ値
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing = True Then
            dest = New DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            'SizeCode サイズコード定義
            .SizeCode = source.SizeCode
            'Count カウンタ値
            .Count = source.Count
        End With

        Return dest
    End Function

End Class

End Namespace
