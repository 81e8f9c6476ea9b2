' Converts user-authentication records from the V65 data objects into their V64 counterparts,
' either into a new collection or onto existing destination entries. CreateCollection builds a
' fresh V64 collection by passing each source item through ConvertItem with no destination.
' MoveCollection pairs flagged source items with flagged destination entries and lets ConvertItem
' overwrite those entries in place. ConvertItem assembles one user, using ConvertAuthUserSetting
' for the settings block and ConvertTypeCounter or ConvertSizeCounter for each counter entry. The
' CAppOption argument is passed down unchanged and is only consumed when the print-related
' function limits are translated, and all methods are Shared with no state kept between calls.
Namespace V65toV64.UserAuth
Public Class CUser

    '==========================================================
    '機能  : 一括入力で登録する際に、Collectionを設定する
    '引数  : sourceList コレクション
    '        oAppOption       AppOptionクラス
    '戻り値: コレクション
    '作成日: 2009/05/21
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection

        ' The result is always a new collection; sourceList itself is only read, never modified.
        Dim destList As New bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection

        Dim oUserInfo As bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo
        ' Items are appended in source order, so entry n of the result comes from entry n of
        ' sourceList. An empty source gives an empty collection, and a Nothing element yields a
        ' Nothing entry because ConvertItem returns Nothing for it.
        For Each oUserInfo In sourceList
            destList.Add(ConvertItem(oUserInfo, Nothing, oAppOption))
        Next

        Return destList

    End Function

    '==========================================================
    '機能  : Listを抽出する
    '引数  : intStartIndex 開始位置
    '        oAppOption       AppOptionクラス
    '戻り値: 処理件数
    '作成日: 2009/05/21

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        '変数定義
        Dim iInd As Integer
        ' Holds the destList indices chosen for overwriting. It starts as Nothing, and ReDim
        ' Preserve grows it by one slot per match, so after the scan its length equals intCount.
        Dim intArray As Integer() = Nothing
        Dim intCount As Integer = 0
        ' Counts the source items actually written; it is both the cursor into intArray and the
        ' return value.
        Dim intReadCount As Integer = 0

        'フィールドカウントの取得
        Dim oUserInfo As bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo

        With destList

            '開始フィールドの判定
            If intStartIndex <= (.Count - 1) Then

                For iInd = intStartIndex To (.Count - 1)
                    ' Only entries flagged Appended or Modified in the V64 enum become targets.
                    ' For example, with entries 0, 3 and 5 flagged and intStartIndex 1, intArray
                    ' becomes {3, 5} and intCount 2, while entry 0 is ignored because it lies
                    ' before the start.
                    Select Case .Item(iInd).EditFlag
                        Case bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intArray(intCount)
                            intArray(intCount) = iInd
                            intCount += 1
                        Case Else
                    End Select
                Next

                '更新対象レコードがある場合
                If intCount > 0 Then

                    '機能一覧ループ
                    For Each oUserInfo In sourceList

                        '対象がある
                        Select Case oUserInfo.EditFlag
                            ' A source item qualifies when flagged Appended, Deleted or Modified
                            ' in the V65 enum, so a Deleted source item still takes and overwrites
                            ' a destination slot flagged Appended or Modified.
                            Case bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Pairing is by position. The nth flagged source item overwrites
                                ' the nth recorded destination item, so with intArray {2, 4} the
                                ' first goes into item 2 and the second into item 4. Flagged source
                                ' items beyond intCount are not written.
                                If intReadCount >= intCount Then Exit For
                                ' ConvertItem receives the existing destination entry, so that
                                ' object is updated in place and the returned reference is not
                                ' needed.
                                ConvertItem(oUserInfo, .Item(intArray(intReadCount)), oAppOption)

                                intReadCount += 1
                            Case Else
                        End Select

                    Next

                End If

            End If

        End With

        ' The result lies between 0 and intCount.
        Return intReadCount

    End Function


    '==========================================================
    '機能  : Itemを変換する
    '引数  : source  変換元item
    '        dest  変換先item
    '        oAppOption       AppOptionクラス
    '戻り値: 変換先 UserInfo
    '作成日: 2009/05/21

    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo, _
                                       ByVal dest As bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                       As bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo

        ' A Nothing source returns before any destination object is created, so a supplied dest is
        ' left untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When dest is supplied, its fields are overwritten in place and the same object is
        ' returned; otherwise a new V64 user is built.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo
        End If

        '変数定義
        Dim iInd As Integer
        Dim iGroup As Integer
        Dim oReferLicenceGroup As bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup

        '各編集フラグ
        With dest

            ' Nothing is passed as the destination, so the settings block is rebuilt as a new
            ' object on every call, and whatever AuthUserSetting a reused dest held is replaced
            ' rather than merged. This must run before the card branch, which writes CardAuthData
            ' into the new block.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then

                With .UserAuthData
                    ' Card data is copied only when the method equals "CardAuth". For any other
                    ' method, the destination UserAuthData fields keep whatever values they
                    ' already had.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is set here because ConvertAuthUserSetting does not copy
                        ' it, so users with other auth methods get no card data from the source.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With

            End If

            ' When the source has no counters, the destination's AuthCounter is left as it was
            ' instead of being cleared.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    iInd = 0

                    '変換処理
                    '総合印刷カウンター
                    .TotalCounterList = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt as a new collection and filled element by
                    ' element in source order. An empty source list runs zero iterations because
                    ' the upper bound is -1, but the source lists themselves must not be Nothing.
                    For iInd = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(iInd), Nothing))
                    Next

                    'コピーカウンターリスト
                    .CopyCounterList = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iInd = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(iInd), Nothing))
                    Next

                    'プリントカウンターリスト
                    .PrintCounterList = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iInd = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(iInd), Nothing))
                    Next

                    'スキャン Fax送信カウンターリスト
                    .ScanFaxCounterList = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For iInd = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(iInd), Nothing))
                    Next
                    ''MFPサイズマスク対応
                    .TotalSizeCounterList = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies SizeCode and Count
                    ' into a new V64 size counter.
                    For iInd = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(iInd), Nothing))
                    Next
                    ''MFPサイズマスク対応
                End With
            End If

            '閲覧権限が使用可能?
            '閲覧権限設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' This reads source.AuthUserSetting.ReferLicence, so the source must carry
                ' ReferLicence and ReferLevelSetting.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With


            '閲覧ライセンス設定
            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                ' Group settings are not read from the source. Instead, twenty new groups numbered
                ' "1" to "20" (as strings) are appended with only ReferGroupNo set, so this fixed
                ' set is added whatever the V65 data holds.
                For iGroup = 1 To 20        '1繰り返し Start To Last

                    oReferLicenceGroup = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oReferLicenceGroup.ReferGroupNo = iGroup.ToString
                    .ReferGroupList.Add(oReferLicenceGroup)

                Next

            End With


            ' The flag is mapped through Common.CCommon.GetEditFlag rather than assigned, since
            ' the V65 and V64 EEditFlag values belong to separate enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            ' Copied as is, so a pending counter clear carries across to the V64 user.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the V65 settings block field by field into a V64 one. The source and each of its
    ''' sub-objects read below (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit,
    ''' BoxNumberLimit) are dereferenced without checks, so none may be Nothing.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
        ' Because dest is ByRef, a new object created here is also visible through the caller's
        ' variable.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            .AccountStop = source.AccountStop

            'V23で追加されたプロパティ
            '課金
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'BW
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'カラー
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            '使用可能な機能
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
                ' The three print-related limits are translated through
                ' ConvertFunctionLimitV65toV64forPrint with oAppOption, while EnableScan2 and
                ' EnableFaxSend2 below are copied unchanged.
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV65toV64forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV65toV64forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV65toV64forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            'Boxの最大作成数の扱い
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' destination carries both forms of the box limit.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With


        End With

        Return dest


    End Function


    ''' <summary>
    ''' Copies CounterType and Count. The ByRef dest works as in ConvertAuthUserSetting, creating a
    ''' new counter when Nothing is passed, and source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    '' MFPサイズマスク対応
    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter

        ' ConvertItem passes Nothing here, so each call from it yields a new size counter.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
    '' MFPサイズマスク対応

End Class
End Namespace
