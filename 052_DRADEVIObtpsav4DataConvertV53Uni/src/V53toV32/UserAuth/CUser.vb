' Converts authentication user records from the V53 device data model to V32 objects, using the
' same collection pattern as the track conversion but passing an application option through every
' call. CreateCollection builds a new V32 list item by item. MoveCollection overwrites existing
' V32 entries, pairing destination positions flagged Modified or Deleted with source items flagged
' Appended, Modified or Deleted, in order. ConvertItem builds the user setting through
' ConvertAuthUserSetting first, then adds card data, counters, refer-licence defaults, the edit
' flag and the counter-clear flag. The option's BulkFunctionConvertBluckOnlyIsTrue decides whether
' a BlackOnly function permission becomes True or False.
Namespace V53toV32.UserAuth
Public Class CUser
    ''' <summary>
    ''' One converted V32 item per source item, in source order; oAppOption is only passed on to the
    ''' per-item conversion.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        Dim result = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
            result.Add(ConvertItem(item, Nothing, oAppOption))
        Next
        Return result
    End Function

    ''' <summary>
    ''' 指定IndexからCollection数分データをコピーする
    ''' </summary>
    ''' <returns>コピーしたデータ件数</returns>
    Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        'StartIndexからコレクションデータの最後まで
        'EditFlagを参照してお目的のデータを探し当てる

        'コピー先コレクションの中で移動対象データのIndexを取得
        Dim intTmpList() As Integer = Nothing
        ' intTmpCount counts the target positions stored in intTmpList; intMoveCount counts the
        ' source items actually written into them.
        Dim intTmpCount As Integer = 0
        Dim intMoveCount As Integer = 0
        With destList
            ' Skips all work for an empty destList or a start index past its end, so the method
            ' returns 0.
            If intStartIndex <= .Count - 1 Then
                For intTmpIndex As Integer = intStartIndex To .Count - 1
                    ' Targets here are destination items flagged Modified or Deleted, whereas the
                    ' track conversion targets Appended or Modified. Example: flags [Appended,
                    ' Modified, Deleted] from index 0 give intTmpList {1, 2}.
                    Select Case .Item(intTmpIndex).EditFlag
                        Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intTmpList(intTmpCount)
                            intTmpList(intTmpCount) = intTmpIndex
                            '処理をインクリメント
                            intTmpCount = intTmpCount + 1
                    End Select
                Next
                '見つけた件数分、データを取得する
                If intTmpCount > 0 Then
                    ' Pairing is by order only: each source item flagged Appended, Modified or
                    ' Deleted takes the next target, and other source items are passed over.
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Leaves the loop once all targets are filled; later eligible
                                ' source items are dropped.
                                If intMoveCount >= intTmpCount Then Exit For
                                ' Writes into the existing V32 object in place, so the return
                                ' value is discarded.
                                ConvertItem(item, .Item(intTmpList(intMoveCount)), oAppOption)
                                intMoveCount = intMoveCount + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Number of destination items overwritten: the lesser of the targets found and the
        ' eligible source items.
        Return intMoveCount
    End Function

    ''' <summary>
    ''' Order matters here. AuthUserSetting is rebuilt first, because the card step below writes
    ''' CardAuthData into it and the refer-licence steps fill its ReferLicence.
    ''' </summary>
    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
        ' A Nothing source yields Nothing without touching dest.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
        With dest
            '認証ユーザー設定情報
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            '認証USER ID
            If Not source.UserAuthData Is Nothing Then
                ' UserAuthData on dest is updated in place rather than replaced, so a new dest
                ' relies on the V32 object providing one; if no branch below matches, it keeps its
                ' prior values.
                With .UserAuthData
                    '(2012.02.21) STEP3-2
                    '認証方式が「カード認証」の場合に、「カードタイプ」がFelicaもしくはMifareの場合のみ、カードIDとカードの範囲指定をコピー
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        ' Only card authentication with a Felica or Mifare card copies the five
                        ' authentication fields and the card data; any other method or card type
                        ' leaves them as they were. Example: DeviceAuthMethod CardAuth with an
                        ' unlisted CardType copies nothing.
                        Select Case source.UserAuthData.CardType
                            Case "Felica", "Mifare"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' The card data is read from the source user setting, not from
                                ' UserAuthData, and lands in the dest setting built by
                                ' ConvertAuthUserSetting.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End If
                End With
            End If

            '認証ユーザーカウンタ
            If Not source.AuthCounter Is Nothing Then
                'カウンタ情報をカウンタ一覧へ設定
                .AuthCounter = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthCounter

                ' The counter object is replaced on each call, so counters on a reused dest are
                ' not merged, and a source without AuthCounter leaves dest's counter as it was.
                ' Every source list is read through Count and so must be non-null.
                With .AuthCounter
                    '認証ID
                    .AuthNo = source.AuthCounter.AuthNo
                    'ユーザータイプ
                    .UserType = source.AuthCounter.UserType
                    Dim intTmpIndex As Integer = 0

                    'トータルカウンタ
                    .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTmpIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intTmpIndex), Nothing))
                    Next
                    'コピーカウンタ
                    .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTmpIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intTmpIndex), Nothing))
                    Next
                    'プリントカウンタ
                    .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTmpIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intTmpIndex), Nothing))
                    Next
                    'スキャン・FAX送信カウンタ
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intTmpIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intTmpIndex), Nothing))
                    Next
                    ' Size counters go through ConvertSizeCounter, which keeps SizeCode and Count.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intTmpIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intTmpIndex), Nothing))
                    Next
                End With
            End If

            '参照権限レベルは6項目固定のため初期値として設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the level switch and the level value are taken from the source licence; no
                ' other part of the source ReferLicence is read here.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            '(2012.02.09) STEP3の場合でも、Group無制限指定の場合に、Noが空で返ってくるので、ここで対処。
            '参照権限グループは20項目固定のため初期値として設定
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oTmp As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Appends exactly 20 group entries numbered 1 to 20 as strings; for example, i = 7
                ' gives ReferGroupNo "7". No source group data is read, and each entry carries
                ' only its number. The loop adds to the list, so anything the V32 setting already
                ' holds stays ahead of these entries.
                For i As Integer = 1 To 20
                    oTmp = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oTmp.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(oTmp)
                Next
            End With
            '更新フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            'カウンタクリア実行判定
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        ' Returns the supplied dest or the one created above.
        Return dest
    End Function

    '認証ユーザー設定情報変換
    Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        ' ConvertItem passes Nothing, so the result there is always a new setting. Source and its
        ' nested print, send, function-limit and box objects must be non-null, and dest's nested
        ' objects must already exist because they are written through With.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        With dest
            '認証ID
            .AuthNo = source.AuthNo
            'ユーザータイプ
            .UserType = source.UserType
            '社名、部署名、ユーザー名
            .Address = source.Address
            'ユーザー名
            .UserName = source.UserName
            '上書き権限
            .OverWritePassword = source.OverWritePassword
            'パスワード
            .Password = source.Password
            '対象トラック種別
            .TargetTrackType = source.TargetTrackType
            'トラックID
            .TrackID = source.TrackID
            'トラック名
            .TrackName = source.TrackName

            'トータルプリント
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'モノクロプリント
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' The IsPrint values here and ColorSend.IsSend are all overwritten with True at
                ' the end of the function-limit block, so the source values do not survive.
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'カラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'カラー転送
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '使用できる機能
            With .FunctionLimit
                ' Seven booleans are copied, but five of them (print, print-send, copy, scan, fax
                ' send) are recomputed just below from the string fields; only IsEnableBox and
                ' IsEnableScanToUsb keep the source booleans.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                '(2011.12.15) ファンクションの変換処理変更。
                'すべてTrue→BlackonlyTrue時、IsEnable3項目をTrueにすることをした場合の処理含む。
                With source.FunctionLimit
                    'IsEnablePrint
                    If .EnablePrint2 = "BlackOnly" Then
                        'Black Onlyの場合は、BulkFunctionConvertBluckOnlyIsTrueの設定によって対処
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            ' Each of the five functions maps the same way: All gives True,
                            ' BlackOnly gives the option's BulkFunctionConvertBluckOnlyIsTrue
                            ' value, and anything else gives False. Example: EnablePrint2
                            ' BlackOnly with the option False leaves printing disabled. oAppOption
                            ' is read only in BlackOnly cases, so it must be non-null whenever
                            ' such a value can occur.
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If
                    'IsEnablePrintSend
                    If .EnablePrintSend2 = "BlackOnly" Then
                        'Black Onlyの場合は、BulkFunctionConvertBluckOnlyIsTrueの設定によって対処
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If
                    'IsEnableCopy
                    If .EnableCopy2 = "BlackOnly" Then
                        'Black Onlyの場合は、BulkFunctionConvertBluckOnlyIsTrueの設定によって対処
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If
                    'IsEnableScan
                    If .EnableScan2 = "BlackOnly" Then
                        'Black Onlyの場合は、BulkFunctionConvertBluckOnlyIsTrueの設定によって対処
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        ' Scan follows the same rule; here, unlike the track conversion, scan and
                        ' fax permissions do not feed ColorSend.
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If
                    'IsEnableFaxSend
                    If .EnableFaxSend2 = "BlackOnly" Then
                        'Black Onlyの場合は、BulkFunctionConvertBluckOnlyIsTrueの設定によって対処
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                    'IsEnableColorSend,IsEnableColorPrint,IsEnableBwPrintは, 旧版の一括管理でIsFullAccessは認められていないため、事前処理として全てTrue設定しておく。
                    dest.ColorSend.IsSend = True
                    ' Colour send, colour print and black print are forced on whatever the source
                    ' says, whereas the track conversion derives them from the function strings.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
            End With
            'ボックス数
            With .BoxNumberLimit
                ' The box limit is copied field for field: both the IsLimitOn/Limit pair and the
                ' LimitOn/LimitValue pair.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count, with the same logic as the track converter's helper. The
    ''' ByRef dest lets a caller variable passed as Nothing receive the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for a size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
