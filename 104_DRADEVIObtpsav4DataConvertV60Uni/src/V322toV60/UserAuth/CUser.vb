' Converts user-authentication records from the V322 data objects into the V60 data objects.
' CreateCollection builds a fresh V60 list by running ConvertItem on each source record.
' MoveCollection instead writes converted source records over existing V60 entries flagged as
' appended or modified, pairing the two lists in order. ConvertItem assembles one record, handing
' the settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The AppOption passed down decides whether enabled functions become colour or
' black-only in the V60 settings, and all methods are Shared, keeping no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V322toV60.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V322toV60.UserAuth
    ''' <summary>
    ''' CUserクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>ユーザー認証情報コレクション作成</summary>
        ''' <param name="sourceList">V322変換元UserInfoリスト</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>V60変換後UserInfoリスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection _
            , ByVal oAppOption As CAppOption _
        ) As DataObjectV60.Device.UserAuth.CUserInfoCollection

            'V60変換後UserInfoリスト生成
            Dim destList As New DataObjectV60.Device.UserAuth.CUserInfoCollection()

            ' A Nothing entry in the source makes ConvertItem return Nothing, and that result is
            ' still passed to Add, so each source position produces exactly one Add call in the
            ' same order.
            For Each sourceItem As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                '追加
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            ' The returned list is always new; nothing in sourceList is changed by the conversion.
            Return (destList)
        End Function

        ''' <summary>ユーザー認証異動情報移送</summary>
        ''' <param name="sourceList">V322変換元UserInfoリスト</param>
        ''' <param name="destList">V60変換後UserInfoリスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>移送件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection _
            , ByRef destList As DataObjectV60.Device.UserAuth.CUserInfoCollection _
            , ByVal intStartIndex As Integer _
            , ByVal oAppOption As CAppOption _
        ) As Integer
            ' Counts destination entries overwritten so far; it is also the position in
            ' intModifyItems of the next slot to fill, and the value returned.
            Dim intMoveCnt As Integer = 0
            ' Holds the destList indices that may receive data, grown one slot per match; it stays
            ' Nothing when no entry qualifies.
            Dim intModifyItems() As Integer = Nothing
            Dim intModifyCnt As Integer = 0

            '---------------------------------------------------------------------
            '変更済みインデックス取得
            '---------------------------------------------------------------------
            '移送先に移送元データがなければ処理行わない
            With destList
                ' A start index at or past the end leaves no destination entries to refill, so the
                ' method returns 0 without reading sourceList.
                If (intStartIndex < .Count) Then

                    '影響のあるデータ抽出
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only V60 entries flagged Appended or Modified are collected, and entries
                        ' before intStartIndex are never looked at. Example: from index 3, flags
                        ' Registered, Appended and Modified at 3, 4 and 5 give intModifyItems =
                        ' {4, 5}.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                '対象
                            Case Else
                                '除外
                                Continue For
                        End Select

                        ' ReDim Preserve with upper bound intModifyCnt makes the array one longer
                        ' while keeping earlier indices, so after the loop its length equals
                        ' intModifyCnt.
                        ReDim Preserve intModifyItems(intModifyCnt)
                        intModifyItems(intModifyCnt) = i
                        intModifyCnt += 1
                    Next

                    '修正対象を元に更新
                    If (intModifyCnt > 0) Then

                        '変更データ移送
                        For Each sourceItem As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                            ' Source and destination are matched purely by position: the k-th
                            ' source item flagged Registered, Appended or Modified (V322 flags)
                            ' fills the k-th collected index, and source items with other flags
                            ' are skipped without using up a slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '復元処理
                                    If intMoveCnt >= intModifyCnt Then Exit For
                                    ' Passing the existing entry makes ConvertItem update that
                                    ' object in place, so the returned reference is not needed.
                                    ' Example: with slots {4, 5} and three qualifying source
                                    ' items, the first two fill slots 4 and 5 and the third hits
                                    ' the Exit For, giving a result of 2.
                                    ConvertItem(sourceItem, .Item(intModifyItems(intMoveCnt)), oAppOption)

                                    '処理済みを一つ加算
                                    intMoveCnt += 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' When fewer source items qualify than there are slots, the remaining slots keep their
            ' old contents and the smaller count is returned.
            Return (intMoveCnt)
        End Function

        ''' <summary>ユーザー認証情報データ変換 V32.x ⇒ V60</summary>
        ''' <param name="source">移行元ユーザー認証情報データ</param>
        ''' <param name="dest">移行先ユーザー認証情報データ(省略可)</param>
        ''' <returns>ユーザー認証情報データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, _
        ByVal dest As DataObjectV60.Device.UserAuth.CUserInfo, _
        ByVal oAppOption As CAppOption _
        ) As DataObjectV60.Device.UserAuth.CUserInfo

            ' A missing source gives Nothing, which CreateCollection then adds as it stands.
            If source Is Nothing Then
                Return Nothing
            End If

            ' Without a target, a new V60 record is built; with one, as MoveCollection passes, the
            ' existing object is filled and returned, so its place and identity in the list are
            ' kept.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.CUserInfo
            End If

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' Because Nothing is passed as the target, the settings object is always
                    ' freshly built here and replaces any settings the target already had.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' For biometric authentication none of the authentication data or card
                        ' data is carried over, and the target's current UserAuthData values stay
                        ' as they are.
                        If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                        Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card authentication data is copied between the settings objects, not
                            ' between the UserAuthData objects, and depends on the settings
                            ' assigned above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from scratch, so counters already on an
                    ' existing target are discarded, not merged.
                    .AuthCounter = New DataObjectV60.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        Dim intLoop As Integer = 0

                        '認証No
                        .AuthNo = source.AuthCounter.AuthNo

                        'ユーザー種別
                        .UserType = source.AuthCounter.UserType

                        '総合カウンタ値
                        .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list is walked by index and every entry becomes a
                        ' new V60 counter; an empty source list gives an empty V60 list.
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing) _
                            )
                        Next

                        'コピーカウンタ
                        .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing) _
                            )
                        Next

                        'プリンタカウンタ
                        .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing) _
                            )
                        Next

                        'スキャン/ファクスカウンタ
                        .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing) _
                            )
                        Next

                        '総合カウンタ値(用紙サイズ)
                        .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through a separate converter because they carry a
                        ' paper-size code where the other lists carry a counter type.
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing) _
                            )
                        Next
                    End With
                End If

                '-----------------------------------------------------------------
                'ユーザー参照許可設定
                '-----------------------------------------------------------------
                '機能参照許可レベル設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This block reads source.AuthUserSetting with no null check, so every source
                    ' that reaches it is expected to carry settings; only the level switch and
                    ' level value are copied.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ユーザー機能参照グループ情報設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim intGroupCnt As Integer
                    Dim oReferLicenceGroup As DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' Twenty groups numbered "1" to "20" are appended with default values to
                    ' whatever the list already holds, and no group data is taken from the source.
                    For intGroupCnt = 1 To 20
                        '作成
                        oReferLicenceGroup = New DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        ' Group numbers are stored as strings; for example, the loop value 7
                        ' becomes "7".
                        oReferLicenceGroup.ReferGroupNo = intGroupCnt.ToString()

                        '設定
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With

                '-----------------------------------------------------------------
                '各種データ作成
                '-----------------------------------------------------------------
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is carried over unchanged, after the edit flag above
                ' is mapped from the V322 enumeration to the V60 one.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' The same object that was passed in, or the one created above, is returned.
            Return (dest)
        End Function

        ''' <summary>ユーザー認証設定情報データ変換 V32.x ⇒ V60</summary>
        ''' <param name="source">移行元ユーザー認証設定情報データ</param>
        ''' <param name="dest">移行先ユーザー認証設定情報データ(省略可)</param>
        ''' <returns>ユーザー認証設定情報データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByVal oAppOption As CAppOption _
        ) As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

            ' When a caller passes a variable holding Nothing, ByRef lets that variable receive
            ' the new object as well; ConvertItem passes a literal Nothing, so only the return
            ' value matters there.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                '全般
                .AuthNo = source.AuthNo                     '認証No
                .UserType = source.UserType                 'ユーザー種別
                .Address = source.Address                   'アドレス
                .UserName = source.UserName                 'ログインネーム
                .OverWritePassword = source.OverWritePassword       '上書きパスワード可否
                .Password = source.Password                 'パスワード
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID                   '部門ID
                'ユーザー認証管理　部門選択型化対応
                .TrackName = source.TrackName
                ' SynchronizedTrack is derived, not copied: any non-empty track name gives "On",
                ' while Nothing or an empty name gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit '機能制限設定
                    ' The V322 flags are copied unchanged first, and the V60 string settings below
                    ' are then derived from five of them.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'プリント・ウェブプリント
                    If source.FunctionLimit.IsEnablePrint = True Then
                        ' An enabled function maps to "All" when BulkFunctionConvertTrueIsColor is
                        ' set and to "BlackOnly" when it is not; a disabled function maps to
                        ' "Off". Example: IsEnablePrint True with the option False gives
                        ' EnablePrint2 = "BlackOnly".
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    'プリント・送信
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        ' The same three-way rule is applied to print-and-send, so the one option
                        ' switches all derived settings between colour and black-only together.
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    'スキャン
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    'コピー
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    'ファクス送信/Scan to Fax
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        ' Box, manual address input and scan-to-USB get no derived string setting
                        ' and keep only their copied flags.
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
                ' Limits and switches are copied field by field into sub-objects that the target
                ' must already have, because none are created here; the source sub-objects must be
                ' present as well.
                .TotalPrint.Limit = source.TotalPrint.Limit '総合印刷制限値
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn '総合印刷制限

                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn   '白黒印刷制限
                .BwPrint.IsPrint = source.BwPrint.IsPrint   '白黒印刷
                .BwPrint.Limit = source.BwPrint.Limit   '白黒印刷制限値

                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn   'カラー印刷制限
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint   'カラー印刷
                .ColorPrint.Limit = source.ColorPrint.Limit   'カラー印刷制限値

                .ColorSend.IsSend = source.ColorSend.IsSend   'カラー送信

                ' The on/off switch and the count form of the box limit are both copied, so the
                ' two stay exactly as they were in the source.
                .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn 'ボックス制限
                .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit         'ボックスの個数数値制限
                .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn     'ボックスの個数数値制限の有無
                .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue       'ボックス数制限値

            End With

            ' Returns the filled target, which is the same object held in the ByRef variable.
            Return (dest)
        End Function

        ''' <summary>タイプ別カウンタ値変換 V32.x ⇒ V60</summary>
        ''' <param name="source">移行元タイプ別カウンタ値</param>
        ''' <param name="dest">移行先タイプ別カウンタ値(省略可)</param>
        ''' <returns>タイプ別カウンタ値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter _
        ) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            ' Creates a target when none is given; the ByRef parameter also hands it back to a
            ' caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Counter type and count are copied as they are; no range check or type mapping is
                ' applied.
                .CounterType = source.CounterType       'カウンタタイプ(数値)
                .Count = source.Count                   '値
            End With

            Return (dest)
        End Function

        ''' <summary>サイズ別カウンタ値変換 V32.x ⇒ V60</summary>
        ''' <param name="source">移行元サイズ別カウンタ値</param>
        ''' <param name="dest">移行先サイズ別カウンタ値(省略可)</param>
        ''' <returns>サイズ別カウンタ値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter _
        ) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied unchanged, so a size code is never translated
                ' between the two data models.
                .SizeCode = source.SizeCode             '用紙サイズ
                .Count = source.Count                   'カウント値
            End With

            Return (dest)
        End Function
    End Class
End Namespace
