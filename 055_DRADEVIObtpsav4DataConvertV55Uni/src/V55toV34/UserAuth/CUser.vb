' Converts user authentication records from the V55 device data objects into the V34 data objects,
' either as a new collection or by overwriting selected entries of an existing one.
' CreateCollection and MoveCollection both pass each source record to ConvertItem. ConvertItem
' rebuilds the user setting through ConvertAuthUserSetting and the usage counters through
' ConvertTypeCounter and ConvertSizeCounter. MoveCollection writes into V34 objects already held
' in the destination list, so any field ConvertItem leaves unassigned keeps that entry's old
' value. In a new record, such a field keeps whatever the V34 constructor set.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DV55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DV55Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports DV55Param = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DV34Common = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DV34Param = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports Common = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV34.Common
Namespace V55toV34.UserAuth
'''クラス名    ：CUser
''' <summary>
'''機能概要    ：認証情報(V55)からソース情報(V34) への変換を行う
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    '''機能概要    ：認証情報<CUserInfoCollection>変換メソッド
    ''' </summary>    
    ''' <param name="sourceList">ソース情報リスト(V55)</param>
    ''' <param name="oAppOption">オプション情報</param>
    ''' <returns>destList　作成後の認証情報<CUserInfoCollection></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DV55.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DV34.UserAuth.CUserInfoCollection
        '//------------------------------------------------------------
        '//インスタンス生成
        Dim destList As New DV34.UserAuth.CUserInfoCollection
        ' Passing Nothing as the destination makes ConvertItem build a fresh V34 record for every
        ' source item, in source order. An empty source gives an empty collection. A Nothing entry
        ' in the source adds Nothing, because ConvertItem returns Nothing for it.
        For Each item As DV55.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(item, Nothing, oAppOption))
        Next
        '//作成した認証情報のリストを戻す


        Return destList

    End Function

    ''' <summary>
    ''' 機能概要　：保持されている認証情報の上書き
    '''             作成。追加。　... EditFlag = 2, 4 削除以外
    ''' </summary>
    ''' <param name="sourceList">装置中の認証情報（V55）</param>
    ''' <param name="destList">データベース中の認証情報（V34） </param>
    ''' <param name="intStartIndex">最終既存アカウントの位置</param>
    ''' <returns>作成、内容[EditFlg]更新された装置数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DV55.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DV34.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        '//カウンタ
        Dim i As Integer
        ' num counts the reusable destination slots found so far. ar holds their indices in
        ' destList, so only ar(0) to ar(num-1) are valid.
        Dim num As Integer
        Dim ar() As Integer = Nothing
        num = 0
        Dim cnt As Integer = 0

        ' The method updates entries of destList in place and does not assign destList itself, so
        ' the caller's list keeps the same object.
        With destList
            '//データベース中の既存情報群より、未作成・未更新の装置を検索する
            If intStartIndex <= .Count - 1 Then
                For i = intStartIndex To .Count - 1
                    '//未作成・未更新でない装置であれば、次の装置へ
                    Select Case .Item(i).EditFlag
                        ' Only entries flagged Appended or Modified become slots. For example,
                        ' with start 2 and flags Appended, Registered, Modified at indices 2 to 4,
                        ' ar becomes {2, 4} and num becomes 2.
                        Case DV34Common.CEnumDefine.EEditFlag.Appended, _
                              DV34Common.CEnumDefine.EEditFlag.Modified
                            '//以後チェック処理を続行する
                        Case Else
                            Continue For
                    End Select
                    '//利用可能な場所を確保し、もって最終要素位置とする
                    ReDim Preserve ar(num)
                    ar(num) = i
                    num += 1
                Next

                '//未作成・未更新の装置があれば
                If num > 0 Then

                    '//内容更新
                    Dim oItem As DV55.UserAuth.CUserInfo
                    ' Matching source items fill the collected slots in order, with cnt serving as
                    ' both the slot index and the return count. Matching source items beyond the
                    ' num slots found are not copied. Slots left over keep their old contents.
                    For Each oItem In sourceList
                        ' The source filter uses the V55 flags and also accepts Registered, which
                        ' the destination scan does not. A source item with any other flag is
                        ' skipped without using up a slot.
                        Select Case oItem.EditFlag
                            '//追加・更新・削除(未作成)でなければ、次の装置へ
                            Case DV55Common.CEnumDefine.EEditFlag.Appended, _
                                DV55Common.CEnumDefine.EEditFlag.Registered, _
                                DV55Common.CEnumDefine.EEditFlag.Modified

                                '//要素更新
                                If cnt >= num Then Exit For
                                ' The return value is ignored because ConvertItem fills the object
                                ' already held at destList index ar(cnt). Its AuthUserSetting is
                                ' still replaced by a new instance.
                                ConvertItem(oItem, .Item(ar(cnt)), oAppOption)

                                '//戻り値用の件数カウント
                                cnt += 1

                        End Select
                    Next oItem
                End If
            End If
        End With

        '//リターン
        Return cnt
    End Function

    ''' <summary>
    ''' Deviceデータのコンバートを行う
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">先データ</param>
    ''' <param name="oAppOption">'IF用引数(宛先先頭文字 E-mail/Folder)</param>
    ''' <returns>先データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DV55.UserAuth.CUserInfo, _
                                       ByVal dest As DV34.UserAuth.CUserInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DV34.UserAuth.CUserInfo

        ' A Nothing source returns Nothing before dest is created or touched.
        If source Is Nothing Then Return Nothing

        '//作成済みの部品であれば、作成済みのインスタンス参照を取得
        If dest Is Nothing Then dest = New DV34.UserAuth.CUserInfo
        ' dest may be an object reused by MoveCollection, so every field not assigned below keeps
        ' its earlier value.
        With dest
            ' Passing Nothing always builds a new setting, which drops the one a reused dest held.
            ' The card data, refer level and refer groups are written into this new object below,
            ' so those writes must come after this line.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            '---------------------------------------------------------------------
            '認証データ取得
            If Not source.UserAuthData Is Nothing Then
                ' Writes into the UserAuthData object dest already holds. No new instance is
                ' created here.
                With .UserAuthData
                    ' Only the "CardAuth" method is copied. For any other method, dest's
                    ' authentication data stays as it was, whether default or left over from a
                    ' reused record.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card data is read from the source's user setting but copied only for
                        ' card-authenticated users. This line must follow the rebuild above, or
                        ' that rebuild would discard it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '//利用制限(旧版)
            If Not source.AuthCounter Is Nothing Then
                '//作成済みインスタンスの参照取得・値設定
                .AuthCounter = New DV34Param.CAuthCounter
                ' A source counter always gets a new V34 counter object. When the source has no
                ' counter, dest keeps whatever AuthCounter it already had.
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' Each counter list is recreated and then filled one converted element at a
                    ' time, keeping source order and count. An empty source list runs its loop
                    ' zero times and leaves an empty list.
                    Dim i As Integer = 0
                    '//利用制限(合計枚数カウンタ(V31ドライバでは片面印刷用))
                    .TotalCounterList = New DV34Param.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next i

                    '//利用制限(コピー枚数カウンタ)
                    .CopyCounterList = New DV34Param.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next i

                    '//利用制限(プリント枚数カウンタ)
                    .PrintCounterList = New DV34Param.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next i

                    '//利用制限(スキャン／ FAX 枚数カウンタ)
                    .ScanFaxCounterList = New DV34Param.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    '//利用制限(合計面数カウンタ)
                    .TotalSizeCounterList = New DV34Param.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next i
                End With
            End If
            ' The refer level is copied after the setting rebuild, into the new setting object.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty groups numbered "1" to "20" as strings are added whatever the source
                ' holds. They go into the list of the setting just built, not into one from a
                ' reused record.
                For idx As Integer = 1 To 20
                    '//インスタンスを作成
                    Dim oUser As New DV34Param.CUserReferLicenceGroup()
                    '// 値を設定
                    oUser.ReferGroupNo = idx.ToString
                    .ReferGroupList.Add(oUser)
                Next
            End With

            '//編集フラグ
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            '//カウンクリア実行フラグ
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        '//変換したデバイスを戻す
        Return dest

    End Function

    ''' <summary>
    ''' dest is ByRef, so the object created when it is Nothing is both returned and stored back in
    ''' the caller's variable. ConvertItem passes a literal Nothing, so each call builds a new
    ''' setting. source and its nested limit objects are read without a Nothing check.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DV55Param.CAuthUserSetting, _
                                                  ByRef dest As DV34Param.CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DV34Param.CAuthUserSetting

        If dest Is Nothing Then dest = New DV34Param.CAuthUserSetting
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

            ' Only the limit value and on/off state are copied for the total print limit.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' The IsPrint values copied here for black-and-white and colour printing, and IsSend
            ' below, are later forced to True.
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .FunctionLimit
                ' The print, scan, print-send, copy and fax-send flags copied here are overwritten
                ' below from the string fields. Only the box, manual address input and scan-to-USB
                ' flags keep these copied values.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Inside this block the leading dot refers to the source limits, which is why
                ' every write names dest explicitly.
                With source.FunctionLimit
                    '// -------------------------------------------------='
                    '// モノクロ／カラー両方指定
                    If .EnablePrint2 = "BlackOnly" Then
                        '// カラー変換オプション："モノクロ／カラー以外の場合、利用を許可しない" = True の時、イネーブル
                        '// CMによる起動：不許可　= False の時、ディセーブル
                        If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ' Printing is allowed only when the source value is exactly "All" here, or
                    ' "BlackOnly" with the option set.
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    ' The print-send flag follows the same three-way rule, driven by
                    ' EnablePrintSend2.
                    If .EnablePrintSend2 = "BlackOnly" Then
                        '// カラー変換オプション："モノクロ／カラー以外の場合、利用を許可しない" = True の時、イネーブル
                        '// CMによる起動：不許可　= False の時、ディセーブル
                        If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    ' The copy flag follows the same three-way rule, driven by EnableCopy2.
                    If .EnableCopy2 = "BlackOnly" Then
                        '// カラー変換オプション："モノクロ／カラー以外の場合、利用を許可しない" = True の時、イネーブル
                        '// CMによる起動：不許可　= False の時、ディセーブル
                        If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    ' The scan flag follows the same three-way rule, driven by EnableScan2.
                    If .EnableScan2 = "BlackOnly" Then
                        '// カラー変換オプション："モノクロ／カラー以外の場合、利用を許可しない" = True の時、イネーブル
                        '// CMによる起動：不許可　= False の時、ディセーブル
                        If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    ' The fax-send flag follows the same three-way rule. For example, "Color" or
                    ' an empty value falls to the final branch and disables fax sending.
                    If .EnableFaxSend2 = "BlackOnly" Then
                        '// カラー変換オプション："モノクロ／カラー以外の場合、利用を許可しない" = True の時、イネーブル
                        '// CMによる起動：不許可　= False の時、ディセーブル
                        If (oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True) Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    '// -------------------------------------------------='
                    dest.ColorSend.IsSend = True
                    ' Colour sending and both print permissions are set to True unconditionally,
                    ' replacing the values copied from the source above.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                    '// end='

                End With
            End With

            'ボックス制限
            With .BoxNumberLimit
                ' Both forms of the box limit are copied, the flag and value pair as well as
                ' LimitOn and LimitValue.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With
        Return dest

    End Function

    ''' <summary>
    ''' カウンタオブジェクトをコンバートする
    ''' </summary>
    ''' <param name="source">変換元のカウンタオブジェクト</param>
    ''' <param name="dest">変換先のカウンタオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DV55Param.CTypeCounter, _
                                              ByRef dest As DV34Param.CTypeCounter) As DV34Param.CTypeCounter
        ' Every caller here passes Nothing, so each counter becomes a new object holding the
        ' source's type and count.
        If dest Is Nothing Then dest = New DV34Param.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' サイズカウンタオブジェクトをコンバートする
    ''' </summary>
    ''' <param name="source">変換元のノブジェクト</param>
    ''' <param name="dest">変換先のオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DV55Param.CSizeCounter, _
                                              ByRef dest As DV34Param.CSizeCounter) As DV34Param.CSizeCounter
        ' Every caller here passes Nothing, so each size counter becomes a new object holding the
        ' source's size code and count.
        If dest Is Nothing Then dest = New DV34Param.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
