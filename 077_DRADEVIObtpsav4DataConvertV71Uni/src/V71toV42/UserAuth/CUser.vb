' Converts V71 user-auth user records into V42 user records. CreateCollection builds a new V42
' list, and MoveCollection overwrites chosen existing entries of a V42 list in place. Both
' delegate each record to ConvertItem and pass along the same CAppOption. ConvertItem rebuilds the
' user's auth setting through ConvertAuthUserSetting, copies card data only for card
' authentication, and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. ConvertAuthUserSetting turns the V71 string-valued function limits into V42
' booleans, and the CAppOption decides how "BlackOnly" is treated.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV42.UserAuth

Public Class CUser

#Region "LDAPあり"


    ''' <summary>
    ''' CUser複数件（CUserCollection）コレクション生成処理
    ''' 旧バージョンLDAPなし
    ''' </summary>
    ''' <param name="sourceList">コピー元データ</param>
    ''' <returns>コピー先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV42.Device.UserAuth.CUserInfoCollection
        '新しいLDAPONオブジェクトコレクションを作成します。
        Dim destList As New DataObjectV42.Device.UserAuth.CUserInfoCollection
        '複数データをコピーします
        For Each source As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
            ' Each item is converted with a fresh destination. A Nothing source item adds a
            ' Nothing entry, because ConvertItem returns Nothing for it.
            destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' CUser複数件（CUserCollection）コレクション編集処理
    ''' 旧バージョンLDAPあり
    ''' </summary>
    ''' <param name="sourceList">コピー元データ</param>
    ''' <param name="destList">コピー先データ</param>
    ''' <param name="intStartIndex">開始行番号</param>
    ''' <returns>編集件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        ' intIndex counts the writes and is returned. aryEditPos holds the qualifying destination
        ' positions in ascending order, and intEditCount is its length.
        Dim intIndex As Integer = 0
        Dim intLoop As Integer = 0
        Dim intEditCount As Integer = 0
        Dim aryEditPos() As Integer = Nothing
        '開始行から編集する場合
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                '編集行を特定する
                For intLoop = intStartIndex To .Count - 1 Step 1
                    ' The destination filter accepts Appended and Modified, while the source
                    ' filter below also accepts Registered.
                    Select Case .Item(intLoop).EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one slot per match, and the positions already
                            ' stored are kept.
                            ReDim Preserve aryEditPos(intEditCount)
                            aryEditPos(intEditCount) = intLoop
                            intEditCount = intEditCount + 1
                    End Select
                Next
                If intEditCount > 0 Then
                    ' Qualifying source rows (Added, Modify or None) are written in order onto the
                    ' collected edit positions. For example, edit positions {3, 5} take the first
                    ' and second qualifying sources. Qualifying sources beyond the edit positions
                    ' are not written.
                    For Each source As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                If intIndex >= intEditCount Then Exit For
                                ' The existing destination object is edited in place, so
                                ' ConvertItem's return value is not used.
                                ConvertItem(source, .Item(aryEditPos(intIndex)), oAppOption)
                                intIndex = intIndex + 1
                        End Select
                    Next
                End If
            End If
        End With
        ' The count is the number of destination entries overwritten: at most intEditCount, and 0
        ' when intStartIndex is not below the count.
        Return intIndex
    End Function

    ''' <summary>
    ''' CUser単一データコピー処理
    ''' 旧バージョンLDAPあり
    ''' </summary>
    ''' <param name="source">コピー元データ</param>
    ''' <param name="dest">コピー先データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV42.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV42.Device.UserAuth.CUserInfo

        ' A null source returns Nothing and leaves dest as it was.
        If source Is Nothing Then Return Nothing
        ' A supplied dest has only the members assigned below overwritten.
        If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.CUserInfo

        With dest
            'ユーザー認証
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            'ユーザー認証データ
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' The card fields are copied only when the method equals "CardAuth". For any
                    ' other method, the destination's UserAuthData keeps its values and
                    ' CardAuthData is not copied.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData comes from the source's AuthUserSetting and goes into the
                        ' setting built above, because ConvertAuthUserSetting does not copy it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'ユーザー積算カウンタ
            If Not source.AuthCounter Is Nothing Then
                ' The counter block is rebuilt only when the source has one. Otherwise the
                ' destination keeps its existing AuthCounter.
                .AuthCounter = New DataObjectV42.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'トータルカウンタ
                    Dim intLoop As Integer = 0
                    ' Each of the five lists below becomes a new collection, and source entries
                    ' are converted one for one in order, so any earlier destination counters are
                    ' dropped.
                    .TotalCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                    Next

                    'コピーカウンタ
                    .CopyCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                    Next

                    'プリントカウンタ
                    .PrintCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                    Next

                    'スキャン / FAXカウンタ
                    .ScanFaxCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next

                    'トータルサイズカウンタ
                    .TotalSizeCounterList = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next
                End With
            End If

            'ユーザー閲覧権限設定レベル設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level settings
                ' are copied here, onto the setting that call created.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With   '詳細項目連携

            'ユーザー閲覧権限設定Group設定
            Dim authGroup As DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty groups are added, with ReferGroupNo set to "1" through "20". No group
                ' data is read from the source, so only the numbers are set.
                For gIndex As Integer = 1 To 20
                    authGroup = New DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    authGroup.ReferGroupNo = gIndex.ToString
                    .ReferGroupList.Add(authGroup)
                Next
            End With

            '共通データコピー
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear      'クリア状況を表示するかのフラグ情報
        End With

        Return dest
    End Function

    ''' <summary>
    ''' AuthUserSetting データコピー処理
    ''' 旧バージョンLDAPあり
    ''' </summary>
    ''' <param name="source">コピー元データ</param>
    ''' <param name="dest">コピー先データ</param>
    ''' <returns>コピー先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a caller's Nothing variable also receives the new object. ConvertItem
        ' always passes Nothing here.
        If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
        With dest
            ' Nested objects such as TotalPrint, BwPrint and FunctionLimit are written into rather
            ' than replaced, so they come from dest.
            .AuthNo = source.AuthNo                                          '認証No
            .UserType = source.UserType                                      'ユーザータイプ
            .Address = source.Address                                        'ユーザーアドレス
            .UserName = source.UserName                                      'ユーザー名称
            .OverWritePassword = source.OverWritePassword                    '上書き変更パスワードオプション
            .Password = source.Password                                      'パスワード
            .TargetTrackType = source.TargetTrackType                        'トラックタイプ
            .TrackID = source.TrackID                                        'トラックID
            .TrackName = source.TrackName                                    'トラック名称
            .IconID = source.IconID                                          'アイコンID
            .AccountStop = source.AccountStop                                '認証停止
            'ユーザープリント総数制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit                             '制限数
                .IsLimitOn = source.TotalPrint.IsLimitOn                     '制限チェック
            End With
            'ユーザーBWプリント
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn                        '制限チェック
                .IsPrint = source.BwPrint.IsPrint                            'プリント
                .Limit = source.BwPrint.Limit                                '制限数
            End With
            'ユーザーカラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn                     '制限チェック
                .IsPrint = source.ColorPrint.IsPrint                         'プリント
                .Limit = source.ColorPrint.Limit                             '制限数
            End With
            'ユーザーカラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend                            '送信チェック
            End With
            'ユーザー機能利用制限
            With .FunctionLimit
                ' Print, print-send, copy, scan and fax-send are copied here but overwritten below
                ' from the string fields. The other flags, such as box, USB scan and web browser,
                ' keep the copied values.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint      '印刷
                .IsEnableScan = source.FunctionLimit.IsEnableScan        'スキャン
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend  '印刷
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy        'コピー
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend     'FAX送信
                .IsEnableBox = source.FunctionLimit.IsEnableBox  'BOX
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput    '手入力宛先制限
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb  'usbスキャン
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice 'デバイス
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint 'モバイル
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead 'USB読取PDF
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser 'MPB 使用制限

                With source.FunctionLimit
                    ' Each string field maps to one boolean. "All" gives True, and "BlackOnly"
                    ' gives True only when BulkFunctionConvertBluckOnlyIsTrue is True. Any other
                    ' value gives False. For example, EnablePrint2 = "BlackOnly" with the option
                    ' False sets IsEnablePrint to False.
                    If .EnablePrint2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    ' The print-send field uses the same three-way mapping as print.
                    If .EnablePrintSend2 = "BlackOnly" Then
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

                    ' The copy field uses the same mapping, so with the option False a black-only
                    ' copy limit disables copying entirely.
                    If .EnableCopy2 = "BlackOnly" Then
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

                    ' The scan field uses the same mapping, and "BlackOnly" is treated just like
                    ' the other functions.
                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If


                    ' The fax-send field follows the same mapping.
                    If .EnableFaxSend2 = "BlackOnly" Then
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

                    '旧バージョンのため関係無し
                    dest.ColorSend.IsSend = True
                    ' These are forced to True whatever the source held, replacing the ColorSend,
                    ' ColorPrint and BwPrint values copied earlier in this method.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With
            End With
            'BOX保存上限数
            With .BoxNumberLimit
                ' The box limits are copied after the function rules, and no rule above affects
                ' them.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        ' The same object is returned and is also available through the ByRef dest.
        Return dest
    End Function

    ''' <summary>
    ''' TypeCounter データコピー処理
    '''   ListControl0 ： b16TypeTotal        （トータル数[7,1]）
    '''   ListControl1 ： b16TypeCopy         （コピー数[5]）
    '''   ListControl2 ： b16TypePrintTotal   （プリント数[45,2]）
    '''   ListControl3 ： b16TypeScanFax      （スキャン・FAX数[21,49]）
    ''' </summary>
    ''' <param name="source">コピー元データ</param>
    ''' <param name="dest">コピー先データ</param>
    ''' <returns>コピー先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
        With dest
            ' Only the counter type and count are copied. Any other state on a supplied dest is
            ' left as it was.
            .CounterType = source.CounterType   'ユーザー積算カウンタタイプ種類
            .Count = source.Count               'カウント数
        End With
        Return dest
    End Function

    ''' <summary>
    ''' SizeCounter データコピー処理
    ''' </summary>
    ''' <param name="source">コピー元データ</param>
    ''' <param name="dest">コピー先データ</param>
    ''' <returns>コピー先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
        With dest
            ' Only the size code and count are copied, in the same way as ConvertTypeCounter.
            .SizeCode = source.SizeCode         'サイズタイプ種類
            .Count = source.Count               'カウント数
        End With
        Return dest
    End Function

#End Region


End Class
End Namespace
