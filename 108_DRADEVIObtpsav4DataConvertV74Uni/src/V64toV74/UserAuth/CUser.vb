' Converts V64 user-authentication records into their V74 counterparts, either into a brand-new
' collection or into selected entries of an existing V74 collection. CreateCollection and
' MoveCollection both hand each user to ConvertItem. ConvertItem builds the V74 setting through
' ConvertAuthUserSetting, then copies card data, counters, refer limits and the edit flag onto the
' destination user. The IsMonochrome flag only changes how the three colour-capable "2"
' permissions are carried over, where "BlackOnly" becomes "All". The counter helpers copy single
' type and size counters.
Imports V64Common = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports V64UserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports V64Parameter = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports V74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V64toV74.UserAuth
''' <summary>
''' CUserのコンバータークラス
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' CUserInfoCollectionが保持する全てのCUserInfo情報を、全く新しいCUserInfoCollectionオブジェクトに
    ''' 変換する関数
    ''' </summary>
    ''' <param name="sourceList">変換する情報を持つCUserInfoCollection</param>
    ''' <returns>変換後の情報を持つCUserInfoCollection</returns>
    ''' <remarks>
    ''' sourceListから変換された値を持つCUserInfoCollectionを新規作成し、返り値とする。<br/>
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V64UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
        ' Each source user is converted into a new CUserInfo, because Nothing is passed as the
        ' destination. Users are added in source order whatever their EditFlag, so an empty
        ' sourceList yields an empty collection.
        Dim destList As New CUserInfoCollection()

        For Each source As V64UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 既にあるCUserInfoCollectionオブジェクトに、CUserInfo情報を変換してコピーする関数
    ''' </summary>
    ''' <param name="sourceList">変換する情報を持つCUserInfoCollection</param>
    ''' <param name="destList">変換後の情報を持たせるCUserInfoCollection</param>
    ''' <param name="intStartIndex">MFP側登録日時保持リストにおいて、前回変換を行った次のインデックス</param>
    ''' <returns>変換したユーザー数</returns>
    ''' <remarks>
    ''' destListのintStartIndex以降で追加・編集対象となっている要素に、
    ''' sourceListの対象ユーザー情報を順に変換してコピーする
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V64UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim iCnt As Integer
        Dim arrTargetIdx() As Integer = Nothing
        Dim arrIdx As Integer = 0
        Dim intCounter As Integer = 0
        Dim objUserInfo As V64UserAuth.CUserInfo
        'MFP登録済ユーザー数が0人の時、実施しない
        If intStartIndex <= (destList.Count - 1) Then
            ' Collects the indexes of destination entries flagged Appended or Modified at or after
            ' intStartIndex. Entries with other flags are never overwritten.
            For iCnt = intStartIndex To destList.Count - 1
                Select Case destList(iCnt).EditFlag
                    Case V74Common.CEnumDefine.EEditFlag.Appended, V74Common.CEnumDefine.EEditFlag.Modified
                        ' The index array grows by one slot per hit; ReDim Preserve keeps the
                        ' indexes already stored.
                        ReDim Preserve arrTargetIdx(arrIdx)
                        arrTargetIdx(arrIdx) = iCnt
                        arrIdx += 1
                End Select
            Next
            ' With no writable destination slot, sourceList is not read at all and the function
            ' returns 0.
            If arrIdx > 0 Then
                ' Example: destList flags from index 2 are Appended, Registered, Modified, so the
                ' targets are {2, 4}. Source flags Registered, Deleted, Modified, Appended then
                ' fill index 2 from the first user and index 4 from the third. The fourth user
                ' hits the limit, and the function returns 2.
                For Each objUserInfo In sourceList
                    Select Case objUserInfo.EditFlag
                        Case V64Common.CEnumDefine.EEditFlag.Appended, V64Common.CEnumDefine.EEditFlag.Modified, V64Common.CEnumDefine.EEditFlag.Registered
                            ' Sources and targets are paired by order: the nth
                            ' qualifying source user is written into the nth Add/Edit
                            ' entry of destList. Qualifying items beyond the last slot
                            ' are not converted.
                            If intCounter >= arrIdx Then Exit For
                            ' ConvertItem writes into the existing destList entry in place, so its
                            ' return value is not needed here. That entry's AuthUserSetting is
                            ' replaced as a whole.
                            ConvertItem(objUserInfo, destList(arrTargetIdx(intCounter)), oAppOption, IsMonochrome)
                            intCounter += 1
                    End Select
                Next
            End If
        End If

        ' The count of users written, which is 0 when intStartIndex is past the last entry,
        ' including when destList is empty.
        Return intCounter
    End Function

    ''' <summary>
    ''' CUserInfo情報を変換してコピーする関数
    ''' </summary>
    ''' <param name="source">変換する情報を持つCUserInfoオブジェクト</param>
    ''' <param name="dest">変換後の情報を持ったCUserInfoオブジェクト</param>
    ''' <returns>変換後の情報を持ったCUserInfoオブジェクト</returns>
    ''' <remarks>
    ''' sourceの値をdestに変換してコピーし、返り値とする。<br/>
    ''' destがNothingの場合は新しくCUserInfoオブジェクトを生成し、変換後の値をコピーして返す。
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As V64UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
        ' A Nothing source returns Nothing and leaves any passed dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When called from CreateCollection, dest is always Nothing here, so a default CUserInfo
        ' is the starting point.
        If dest Is Nothing Then
            dest = New CUserInfo()
        End If

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a fresh setting, so any setting
            ' dest already held is discarded. This assignment must come before the card-data copy
            ' and the refer-limit blocks below, which write into the new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            'CUserAuthDataクラスの情報をコピー
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Only card-authenticated users have their authentication data copied. For any
                    ' other method, dest's UserAuthData keeps whatever it held before.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod        'カード認証
                        .AuthNo = source.UserAuthData.AuthNo                            '認証番号
                        .AuthDataSize = source.UserAuthData.AuthDataSize                '認証データ長
                        .AuthData = source.UserAuthData.AuthData                        '認証データ
                        .CardType = source.UserAuthData.CardType                        'カード種別
                        ' The card data is read from the source's AuthUserSetting, not from
                        ' UserAuthData, and goes into the setting created just above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If


            'CAuthCounterクラスの情報をコピー
            If source.AuthCounter IsNot Nothing Then
                'CAuthCounterオブジェクトの生成
                .AuthCounter = New CAuthCounter()
                ' A new CAuthCounter replaces any previous one, so counter lists are rebuilt
                ' rather than merged. Each source list is read through Count and must not be
                ' Nothing.
                With .AuthCounter
                    '認証番号
                    .AuthNo = source.AuthCounter.AuthNo
                    'ユーザー種別
                    .UserType = source.AuthCounter.UserType
                    '総印刷カウント情報
                    Dim i As Integer = 0
                    .TotalCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' ConvertTypeCounter receives Nothing and so returns a new V74 counter for
                        ' each source element. The source objects are not shared with dest.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    '総一般コピーカウント情報（総一般コピーカウント情報）
                    .CopyCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        ' Copy counters are converted the same way, one new element per source
                        ' element in the same order.
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    '総プリンタカウント情報
                    .PrintCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        ' Printer counters follow the same per-element conversion.
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    '総スキャンファックスカウント情報
                    .ScanFaxCounterList = New CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        ' Scan and fax counters follow the same per-element conversion.
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    '総紙補正値
                    .TotalSizeCounterList = New CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, which also creates a new
                        ' object for each element.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            '使用可能レベルに関する制限
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' ConvertAuthUserSetting does not copy the refer-level limits, so they are copied
                ' here after that call has built the setting.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '使用可能グループに関する制限
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                '使用可能グループ（グループ情報）
                Dim objReferGroupList As CUserReferLicenceGroup
                ' The source group list is not read; the new setting always receives 20 group
                ' entries numbered "1" to "20" as strings, appended after whatever its list
                ' already holds.
                For i As Integer = 1 To 20
                    objReferGroupList = New CUserReferLicenceGroup()
                    objReferGroupList.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(objReferGroupList)
                Next
            End With

            ' The V64 edit flag is mapped through Common.CCommon.GetEditFlag rather than copied by
            ' value, because the two versions use separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' When a dest was passed in, this is the same instance, now updated.
        Return dest
    End Function

    ''' <summary>
    ''' CAuthUserSetting情報を変換してコピーする関数
    ''' </summary>
    ''' <param name="source">変換する情報を持つCAuthUserSettingオブジェクト</param>
    ''' <param name="dest">変換後の情報を持ったCAuthUserSettingオブジェクト</param>
    ''' <returns>変換後の情報を持ったCAuthUserSettingオブジェクト</returns>
    ''' <remarks>
    ''' sourceの値をdestに変換してコピーし、返り値とする。<br/>
    ''' destがNothingの場合は新しくCAuthUserSettingオブジェクトを生成し、変換後の値をコピーして返す。
    ''' </remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V64Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
        ' dest is ByRef, so a caller's Nothing variable is set to the new object as well as
        ' returned.
        If dest Is Nothing Then
            dest = New CAuthUserSetting()
        End If

        With dest
            ' source and its nested members (TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' FunctionLimit, BoxNumberLimit) are dereferenced without a Nothing check.
            .AuthNo = source.AuthNo                                              '認証番号
            .UserType = source.UserType                                          'ユーザー種別
            .Address = source.Address                                            '電話帳登録No.
            .UserName = source.UserName                                          'ユーザー名
            .OverWritePassword = source.OverWritePassword                        '上書きするパスワード
            .Password = source.Password                                          'パスワード
            .TargetTrackType = source.TargetTrackType                            '取得カードトラック種別
            .TrackID = source.TrackID                                            'ユーザーID
            .TrackName = source.TrackName                                        'ユーザー名
            .IconID = source.IconID                                              'ユーザーアイコンID
            .AccountStop = source.AccountStop                                    'アカウント停止解除
            '総印刷部数制限情報
            With .TotalPrint
                .Limit = source.TotalPrint.Limit                                '制限数
                .IsLimitOn = source.TotalPrint.IsLimitOn                        '制限ON/OFF
            End With
            'カラー出力不可能ユーザー設定時のモノクロ印刷制限設定情報
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn                            '制限ON/OFF
                .IsPrint = source.BwPrint.IsPrint                                'モノクロ出力可否
                .Limit = source.BwPrint.Limit                                    'モノクロ出力制限数
            End With
            'カラー出力不可能ユーザー設定時のカラー印刷制限設定情報
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn                        '制限ON/OFF
                .IsPrint = source.ColorPrint.IsPrint                            'カラー出力可否
                .Limit = source.ColorPrint.Limit                                'カラー出力制限数
            End With
            'カラー出力不可能ユーザー設定時のカラー送信設定情報
            .ColorSend.IsSend = source.ColorSend.IsSend
            '機能制限
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint                'プリント可否
                .IsEnableScan = source.FunctionLimit.IsEnableScan                '送信可否
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend        'プリント送信可否
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy                'コピー可否
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend            'Fax送信可否
                .IsEnableBox = source.FunctionLimit.IsEnableBox                    'BOX機能可否
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                'Scan To USB 機能制限
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                '機器認証可否
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                'モバイル印刷可否
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                'USB Read 機能制限
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'Web Browserの可否
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                'File Upload機能の可否
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                'File Download機能の可否
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                'コピー可否2 
                If Not IsMonochrome Then
                    ' On a colour device, the three permissions are carried over unchanged.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    '    モノクロ機の場合、カラー値をAllに置き換える
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    'プリント可否2
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    'プリント送信可否2
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                '送信可否2
                .EnableScan2 = source.FunctionLimit.EnableScan2
                'FAX送信可否2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            'ボックス登録数制限情報
            With .BoxNumberLimit
                ' Both the overall box limit and the individual limit value with its on/off switch
                ' are copied.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn                    '制限ON/OFF
                .Limit = source.BoxNumberLimit.Limit                            'ユーザーボックス登録数
                .LimitOn = source.BoxNumberLimit.LimitOn                        'ユーザーボックス登録数個別ON/OFF
                .LimitValue = source.BoxNumberLimit.LimitValue                    'ユーザーボックス登録数個別値
            End With

        End With

        ' Returns the same object that dest now refers to.
        Return dest
    End Function

    ''' <summary>
    ''' CTypeCounter情報を変換してコピーする関数
    ''' </summary>
    ''' <param name="source">変換する情報を持つCTypeCounterオブジェクト</param>
    ''' <param name="dest">変換後の情報を持ったCTypeCounterオブジェクト</param>
    ''' <returns>変換後の情報を持ったCTypeCounterオブジェクト</returns>
    ''' <remarks>
    ''' sourceの値をdestに変換してコピーし、返り値とする。<br/>
    ''' destがNothingの場合は新しくCTypeCounterオブジェクトを生成し、変換後の値をコピーして返す。
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V64Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        ' A Nothing dest is replaced by a new counter; since dest is ByRef, the caller's variable
        ' is updated too.
        If dest Is Nothing Then
            dest = New CTypeCounter()
        End If

        With dest
            ' Only the counter type and count are copied, with no range check on the count.
            .CounterType = source.CounterType                '機能種別
            .Count = source.Count                            'カウント数
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CSizeCounter情報を変換してコピーする関数
    ''' </summary>
    ''' <param name="source">変換する情報を持つCSizeCounterオブジェクト</param>
    ''' <param name="dest">変換後の情報を持ったCSizeCounterオブジェクト</param>
    ''' <returns>変換後の情報を持ったCSizeCounterオブジェクト</returns>
    ''' <remarks>
    ''' sourceの値をdestに変換してコピーし、返り値とする。<br/>
    ''' destがNothingの場合は新しくCSizeCounterオブジェクトを生成し、変換後の値をコピーして返す。
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V64Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        ' A Nothing dest is replaced by a new size counter, and the ByRef parameter also updates
        ' the caller's variable.
        If dest Is Nothing Then
            dest = New CSizeCounter()
        End If

        With dest
            ' The size code and page count are copied as they are, so a code the V74 side does not
            ' expect passes through unchanged.
            .SizeCode = source.SizeCode            '用紙サイズ種別
            .Count = source.Count                '用紙カウント数
        End With

        Return dest
    End Function
End Class
End Namespace
