' Converts user authentication records from the V42 data model to the V64 model, either into a new
' collection or by writing into chosen entries of an existing V64 collection. CreateCollection and
' MoveCollection both hand each user to ConvertItem. ConvertItem builds or fills one V64 user,
' passing the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The application options object travels down this chain
' and is read only when enabled functions are mapped to their colour modes.
Namespace V42toV64.UserAuth
Public Class CUser

    '
    ' メソッド
    '
#Region "メソッド"

#Region "コレクション変換"
    ''' <summary>
    ''' Builds a fresh V64 collection with one converted entry per source user, in source order.
    ''' Passing Nothing as the destination makes ConvertItem create each V64 user. A Nothing source
    ''' user adds a Nothing entry, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection
        ' ソースの内容を一通りリストへ追加
        For Each srcDataase As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
            dest.Add(ConvertItem(srcDataase, Nothing, oAppOption))
        Next
        Return dest
    End Function
#End Region

#Region "V64コレクションへの追加・上書き更新処理"
    ''' <summary>
    ''' Writes converted source users into existing destList entries at or after intStartIndex that
    ''' are flagged Appended or Modified, and returns how many were written. Pairing is by position:
    ''' the nth source user flagged Registered or Modified fills the nth qualifying slot. Example:
    ''' intStartIndex 2 and five entries whose flags at 2, 3 and 4 are Appended, some other flag,
    ''' and Modified give slots {2, 4}. With three qualifying source users, slots 2 and 4 are
    ''' filled, the third user is skipped, and 2 is returned.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim loopCount As Integer                                                                                                         ' ループカウント変数
        Dim destCount As Integer = 0
        Dim destList_AddupdateCount As Integer = 0                                                                                          ' 追加・上更新数
        ' Holds the indices of qualifying destination entries in ascending order. It stays Nothing
        ' when none qualify, and the count check below keeps it from being read in that case.
        Dim destList_AddupdateIndexList As Integer() = Nothing
        Dim tmpuserinfo As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo                                                  ' Userinfo一時オブジェクト保持用
        ' When intStartIndex is past the last entry, or the list is empty, nothing is scanned or
        ' written and 0 is returned.
        With destList

            ' 一覧再設定時以降に変更された項目を抽出
            If intStartIndex <= .Count - 1 Then
                ' Addされたユーザー数をカウント
                For loopCount = intStartIndex To .Count - 1

                    ' Only Appended and Modified entries fall through to be recorded; every other
                    ' flag moves on to the next index.
                    Select Case .Item(loopCount).EditFlag

                        Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended         ' 会社情報マスタに追加されたユーザー情報
                        Case DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified       ' 会社情報マスタに上書きされたユーザー情報

                        Case Else

                            Continue For

                    End Select

                    ' The array grows by one element per qualifying index, and Preserve keeps the
                    ' indices already stored.
                    ReDim Preserve destList_AddupdateIndexList(destList_AddupdateCount)
                    destList_AddupdateIndexList(destList_AddupdateCount) = loopCount
                    destList_AddupdateCount += 1

                Next

                If destList_AddupdateCount > 0 Then

                    ' Source users with any other edit flag are passed over and do not use up a
                    ' destination slot.
                    For Each tmpuserinfo In sourceList

                        Select Case tmpuserinfo.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified           'HDD保護（Password範囲不正に対する対策）
                                ' The existing destination object is filled in place, so the entry
                                ' keeps its position and identity in destList. Once every slot is
                                ' filled, the remaining source entries are not written.
                                If destCount >= destList_AddupdateCount Then Exit For
                                ' ConvertItem rebuilds the slot's settings object and counter
                                ' lists, and replaces the slot's edit flag with the value mapped
                                ' from the source user's flag.
                                ConvertItem(tmpuserinfo, .Item(destList_AddupdateIndexList(destCount)), oAppOption)
                                ' 追加、上書きされた項目数をカウント
                                destCount += 1
                        End Select

                    Next
                End If
            End If
        End With
        ' The result is the smaller of two numbers: the qualifying source users and the qualifying
        ' destination slots.
        Return destCount
    End Function
#End Region

#Region "単体情報変換"
    'V42-->V64
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo
        '--- v2.11.V023 ---'
        Dim userCount As Integer
        Dim referGroupIndex As Integer
        Dim licenceGroup As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup

        ' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest,
        ' creating it when the caller passed Nothing, and returns it.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.CUserInfo

        ' The settings block is always rebuilt, because Nothing is passed as its destination. Any
        ' settings an existing dest held are therefore replaced, not merged.
        With dest
            ' 認証ユーザー設定情報
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' 認証情報
            If Not source.UserAuthData Is Nothing Then
                ' The destination's existing UserAuthData object is written to, not replaced. For
                ' any method other than CardAuth it is left as it was.
                With .UserAuthData
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Card auth data lives on the settings block rebuilt above, so this copy
                        ' has to come after that rebuild or it would be overwritten.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' カウンタ情報
            If Not source.AuthCounter Is Nothing Then
                ' New counter and collection objects replace any the destination held, so counters
                ' are rebuilt rather than appended. When the source has no counter block, the
                ' destination's own counter block is left untouched.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' Each loop below resets userCount itself. An empty source list skips its loop
                    ' and leaves an empty collection.
                    userCount = 0           ' カウンタのインデックス項目を初期

                    ' トータルカウンタ(印刷＋送信)一覧情報
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For userCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(userCount), Nothing))
                    Next

                    ' コピーカウンタ一覧情報
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For userCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(userCount), Nothing))
                    Next

                    ' 印刷カウンタ一覧情報
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For userCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(userCount), Nothing))
                    Next

                    ' スキャン・ファックスカウンタ一覧情報
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounterCollection
                    For userCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(userCount), Nothing))
                    Next

                    ' 用紙サイズカウンタ一覧情報
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounterCollection
                    For userCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(userCount), Nothing))
                    Next
                End With
            End If

            ' ConvertAuthUserSetting does not copy the refer licence, so the level and its enabled
            ' state are carried onto the rebuilt settings object here.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' 閲覧許可情報.閲覧許可レベル情報.閲覧許可レベル設定の設定状態
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                ' 閲覧許可情報.閲覧許可レベル情報.閲覧許可レベルの設定情報(0～5)
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' 閲覧許可情報.閲覧許可グループ情報リスト（グループ1～20）
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty groups numbered "1" to "20" are appended, each with only its number set.
                ' No group data is copied from the source.
                For referGroupIndex = 1 To 20
                    licenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    licenceGroup.ReferGroupNo = referGroupIndex.ToString
                    .ReferGroupList.Add(licenceGroup)
                Next
            End With

            ' 編集状態
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V42toV64.Common.CCommon.GetEditFlag(source.EditFlag)

            ' カウンタ初期化フラグV2.08(2008/09/01)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' When a dest was passed in, the same object is returned, so callers such as
        ' MoveCollection can ignore the result.
        Return dest
        '--- v2.11.V023 ---'
    End Function


    ''' <summary>
    ''' Copies the user's settings block field by field into dest, creating dest when it is Nothing.
    ''' Because dest is ByRef, the caller's variable then refers to the new object. Source and its
    ''' FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit members are
    ''' read without a Nothing check, so all must be present.
    ''' </summary>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting
        End If
        With dest

            ' 認証No.
            .AuthNo = source.AuthNo
            ' 行為者種別(V6.1追加項目に付き、V51からの変換時は初期値を設定する必要あり)
            .UserType = source.UserType
            ' アドレス
            .Address = source.Address
            ' 名前
            .UserName = source.UserName
            ' 上書パスワード
            .OverWritePassword = source.OverWritePassword
            ' パスワード
            .Password = source.Password
            ' ユーザーアカウント同期　対象カード種別名 V2.10 2017/01/07
            .TargetTrackType = source.TargetTrackType
            ' カードID
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            ' アイコンID
            .IconID = source.IconID
            .AccountStop = source.AccountStop
            ' ユーザーアカウント同期 2017/01/07
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' SynchronizedTrack is derived, not copied: it is "On" when TrackName has text and
                ' "Off" when TrackName is Nothing or empty.
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' 機能制限情報
            With .FunctionLimit
                ' プリンタ制限
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                ' スキャン制限
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                ' プリント＆スキャン制限
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                ' コピー制限
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                ' ファックス制限
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                ' ボックス使用済アドレス使用制限(ボックスUIに移行したためAppからは未使用)
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                ' 宛先マニュアル入力設定(2007.12.07)
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                ' Scan to USB 2012-02-14
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                ' 機器認証制限
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                ' モバイルプリント制限(追加)
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                ' 外部メモリーからの読み込み制限(追加)
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                ' ブラウザー機能(V5.2追加項目に付き、V42からの変換時は初期値を設定する必要あり)
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                ' V5.1追加項目に付き　V42からの変換時に初期値を設定する必要あり
                ' フルカラー制限リスト情報
                If source.FunctionLimit.IsEnablePrint Then
                    ' Each enabled function maps to a three-way mode: "Off" when disabled,
                    ' otherwise "All" or "BlackOnly" depending on the application option. Example:
                    ' IsEnableCopy True with BulkFunctionConvertTrueIsColor False gives
                    ' EnableCopy2 "BlackOnly". oAppOption is read only in the enabled branches, so
                    ' it may be Nothing only when all five functions are disabled.
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ' The same mapping follows for print-and-send, scan, copy and fax send.
                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' 累計印刷枚数リミット情報
            With .TotalPrint
                ' 累計印刷枚数リミットの上限値
                .Limit = source.TotalPrint.Limit
                ' 累計印刷枚数リミットの設定状態
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' モノクロプリントカウンタ情報
            With .BwPrint
                ' モノクロプリントカウンタのリミットの設定状態
                .IsLimitOn = source.BwPrint.IsLimitOn
                ' モノクロ印刷実行状態
                .IsPrint = source.BwPrint.IsPrint
                ' モノクロプリントカウンタのリミット値
                .Limit = source.BwPrint.Limit
            End With

            ' カラープリントカウンタ情報
            With .ColorPrint
                ' カラープリントカウンタのリミットの設定状態
                .IsLimitOn = source.ColorPrint.IsLimitOn
                ' カラー印刷実行状態
                .IsPrint = source.ColorPrint.IsPrint
                ' カラープリントカウンタのリミット値
                .Limit = source.ColorPrint.Limit
            End With

            ' ユーザーカラー送信カウンタ情報
            With .ColorSend
                .IsSend = source.ColorSend.IsSend       ' カラー送信の実行
            End With

            ' ボックスNo作成上限数
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they
                ' stand; neither is derived from the other here.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        ' Returns the same object that dest now holds.
        Return dest
    End Function


    ' タイプカウンタ項目変換
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        ' When dest is Nothing, the new counter is also stored in the caller's variable through
        ' ByRef. ConvertItem passes a literal Nothing, so it relies on the return value instead.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            ' デバイスカウンタのidP
            .CounterType = source.CounterType
            ' カウント
            .Count = source.Count
        End With
        Return dest
    End Function

    ' サイズカウンタ項目変換
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same pattern as ConvertTypeCounter, for size-coded counters.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            ' SizeCode
            .SizeCode = source.SizeCode
            ' カウント
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
