' Converts V34 user authentication entries into V511s objects, either as a new collection or by
' writing them into chosen slots of an existing V511s collection. CreateCollection and
' MoveCollection send every entry through ConvertItem. ConvertItem copies the authentication
' setting, authentication data, counters, reference level and edit flag, and hands nested parts to
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. ConvertItem always passes
' Nothing to those helpers, so the authentication setting and counters in a result are new
' objects, while UserAuthData is written into the object dest already holds. All members are
' Shared and the class keeps no state.
Namespace V34toV511s.UserAuth
    Public Class CUser
        ''' <summary>
        ''' 指定された V34.UserAuth を複製する。
        ''' </summary>
        ''' <param name="sourceList">複製元の UserInfoSetting オブジェクト</param>
        ''' <returns>複製した UserInfoSetting オブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) _
         As DataObjectV511s.Device.UserAuth.CUserInfoCollection
            ' An empty source gives an empty collection, and source order is kept because each
            ' entry is appended as it is read.
            Dim list As New DataObjectV511s.Device.UserAuth.CUserInfoCollection()

            For Each item As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                ' ConvertItem gets Nothing as dest, so it creates a new V511s entry for each
                ' source entry. A Nothing source entry makes ConvertItem return Nothing, and that
                ' Nothing is passed to Add as is.
                list.Add( _
                    ConvertItem(item, Nothing) _
                )
            Next

            Return list
        End Function

        ''' <summary>
        ''' 指定された UserInfoSetting を展開する。
        ''' </summary>
        ''' <param name="sourceList">複製元の UserInfoSetting オブジェクト</param>
        ''' <param name="destList">複製先の UserInfoSetting オブジェクト</param>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection _
         , ByRef destList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) _
         As Integer
            ' Returns the number of source entries written into destList. It returns 0 when
            ' intStartIndex is not below Count or when no slot qualifies.
            Dim i As Integer
            ' intCount counts the qualifying destination slots. intCnt2 counts how many of those
            ' slots have been filled and becomes the return value.
            Dim intCount As Integer = 0
            Dim intCnt2 As Integer = 0
            ' intIndex holds the qualifying destination indices in ascending order. It stays
            ' unallocated until the first ReDim Preserve and is only read once intCount is above
            ' zero.
            Dim intIndex() As Integer

            With destList
                '変換元から変換先へ設定されている情報分コピーを行います
                If intStartIndex < .Count Then
                    '開始インデックスから既存のリスト項目を検索
                    For i = intStartIndex To .Count - 1
                        ' Only slots whose V511s edit flag is Modified or Deleted are reused, and
                        ' every other slot is left untouched. Example: with intStartIndex 1 and
                        ' slots 1 to 4 flagged Modified, other, Deleted, Modified, intIndex
                        ' becomes {1, 3, 4} and intCount becomes 3.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                '変換先の編集フラグ=未変更
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '変換先の編集フラグ=削除
                            Case Else
                                Continue For
                        End Select

                        '変換先のインデックスを格納
                        ReDim Preserve intIndex(intCount)
                        ' The array has just been grown to intCount + 1 elements, so the new index
                        ' goes into its last element, and Preserve keeps the earlier indices.
                        intIndex(intCount) = i
                        intCount += 1
                    Next

                    If intCount > 0 Then
                        ' Source entries flagged NONE_EDIT, DELETE or EDITED fill the collected
                        ' slots in order, one slot each. Entries with any other flag are skipped
                        ' and use no slot. Once every slot is filled, the remaining entries are
                        ' not written. ConvertItem updates the slot object in place, so its return
                        ' value is not kept.
                        For Each addItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                            ' In the code, a source entry qualifies when its V34 flag is Modified
                            ' or Deleted. Continuing the example, source entries flagged Deleted,
                            ' other, Modified, Modified go to slots 1, 3 and 4, and the method
                            ' returns 3.
                            Select Case addItem.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted _
                                 , DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'フラグ更新(A→U,U→D・・・や値の代入を行う関数) 
                                    If intCnt2 >= intCount Then Exit For
                                    ' The existing slot object stays in destList as the same
                                    ' object. Its authentication setting and counters are replaced
                                    ' by new objects, while its UserAuthData fields are
                                    ' overwritten one by one.
                                    ConvertItem(addItem, .Item(intIndex(intCnt2)))
                                    intCnt2 += 1
                                    Continue For
                            End Select
                        Next addItem
                    End If
                End If
            End With

            Return intCnt2
        End Function
        ''' <summary>
        ''' 指定された UserTrackSetting を複製する。
        ''' </summary>
        ''' <param name="source">複製元の UserInfoSetting オブジェクト</param>
        ''' <param name="dest">複製先の UserInfoSetting オブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo _
         , ByVal dest As DataObjectV511s.Device.UserAuth.CUserInfo) As DataObjectV511s.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing without creating or touching dest.
            If source Is Nothing Then Return Nothing

            ' When dest is Nothing, a new V511s entry is built. Otherwise the given object is
            ' filled in place and returned, which MoveCollection relies on.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.CUserInfo
            End If

            With dest
                '認証ユーザー情報
                If source.AuthUserSetting IsNot Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting return a new object, which
                    ' replaces any setting dest held. This must run before the card data copy
                    ' below, which writes into this new object.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                'ユーザー認証情報
                If source.UserAuthData IsNot Nothing Then
                    ' The card data copy at the end of this branch reads source.AuthUserSetting
                    ' and writes dest.AuthUserSetting, so both need to be set.
                    With .UserAuthData
                        ' Entries using BiometricAuth keep whatever authentication data and card
                        ' data dest already holds. For a new dest, those stay at the values a new
                        ' V511s object starts with.
                        If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                            'V511s以降追加のため、スキップ
                        Else
                            '認証方式[共通]
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            '認証情報No
                            .AuthNo = source.UserAuthData.AuthNo
                            '認証情報サイズ
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            '認証情報データ
                            .AuthData = source.UserAuthData.AuthData
                            'カード種別
                            .CardType = source.UserAuthData.CardType

                            'カードデータ
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ''カウンタ情報
                If source.AuthCounter IsNot Nothing Then
                    Dim intCountLoop As Integer = 0

                    ' A new counter object replaces any counters dest had, so counts are never
                    ' merged with old values, and all five lists are rebuilt from the source.
                    .AuthCounter = New DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        '認証情報No
                        .AuthNo = source.AuthCounter.AuthNo
                        'ユーザー区分
                        .UserType = source.AuthCounter.UserType

                        '合計カウンタ一覧
                        intCountLoop = 0
                        .TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source list must be set. An empty one leaves the V511s list empty,
                        ' and every element becomes a new counter because dest is Nothing.
                        For intCountLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCountLoop), Nothing))
                        Next

                        'カウンタ一覧[コピー]
                        .CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCountLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCountLoop), Nothing))
                        Next

                        'カウンタ一覧[ネットワークスキャンプリント]
                        .PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCountLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCountLoop), Nothing))
                        Next

                        'カウンタ一覧[Scan/Fax]
                        .ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCountLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCountLoop), Nothing))
                        Next

                        'サイズ別カウンタ一覧[合計カウンタ]
                        .TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters copy SizeCode and Count through ConvertSizeCounter instead
                        ' of CounterType and Count.
                        For intCountLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCountLoop), Nothing))
                        Next
                    End With
                End If

                '参照レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This step and the group step run for every non-Nothing source and read
                    ' source.AuthUserSetting and dest.AuthUserSetting with no check, so both must
                    ' be set here. For a new dest, dest's setting comes from the
                    ' ConvertAuthUserSetting step above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '参照グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    Dim tempV511s As DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Each call appends twenty groups numbered "1" to "20" as strings. No group
                    ' data is read from the source, and entries already in the list are not
                    ' removed.
                    For i = 1 To 20
                        tempV511s = New DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        tempV511s.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(tempV511s)
                    Next i
                End With

                '編集フラグ
                .EditFlag = DataConvertV511s.UnityToUnity.V34toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the identity, password, track, function limit, print limit, colour send and box
        ''' limit fields one by one. source and its FunctionLimit, TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend and BoxNumberLimit parts are read with no check, so none may be Nothing.
        ''' ConvertItem calls this only after checking source.AuthUserSetting.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting _
         , ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting) _
         As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a new object created here is also stored in the caller's
            ' variable. ConvertItem passes the literal Nothing, so it only uses the return value.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                '認証情報No
                .AuthNo = source.AuthNo
                'ユーザー区分
                .UserType = source.UserType
                'アドレス帳No
                .Address = source.Address
                'ユーザー名
                .UserName = source.UserName
                '認証パスワード上書き指定
                .OverWritePassword = source.OverWritePassword
                '認証パスワード
                .Password = source.Password
                '対象トラック種別
                .TargetTrackType = source.TargetTrackType
                'トラックID
                .TrackID = source.TrackID
                'トラック名
                .TrackName = source.TrackName
                'アイコンID
                .IconID = source.IconID

                '機能制限
                With .FunctionLimit
                    '印刷許可
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    'Scan許可
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    '印刷送信許可
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    'コピー許可
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    'Fax送信許可
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    'ボックス許可
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    '送信時のアドレスマニュアル入力許可
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    'USBメモリへのスキャン許可
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                '累計枚数上限
                With .TotalPrint
                    '上限値
                    .Limit = source.TotalPrint.Limit
                    '使用可否
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷枚数
                With .BwPrint
                    '使用可否
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    '印刷
                    .IsPrint = source.BwPrint.IsPrint
                    '上限値
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷枚数
                With .ColorPrint
                    '使用可否
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    '印刷
                    .IsPrint = source.ColorPrint.IsPrint
                    '上限値
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信カウント時の白黒計上
                With .ColorSend
                    '送信
                    .IsSend = source.ColorSend.IsSend
                End With

                'ファイル作成上限
                With .BoxNumberLimit
                    '使用可否
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    '上限値
                    .Limit = source.BoxNumberLimit.Limit
                    '使用する枚数上限
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    '上限値
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With


            Return dest
        End Function
        ''' <summary>
        ''' 素子を複製する。
        ''' </summary>
        ''' <param name="source">複製元の素子に対するオブジェクト</param>
        ''' <param name="dest">複製先の素子に対するオブジェクト</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter _
         , ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) _
         As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

            ' Since dest is ByRef, a caller passing a variable set to Nothing gets the new counter
            ' back in it as well as in the return value. An existing dest is overwritten in place.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                'カウンタ種別
                .CounterType = source.CounterType
                'カウント数
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' 素子を複製する。
        ''' </summary>
        ''' <param name="source">複製元の素子に対するオブジェクト</param>
        ''' <param name="dest">複製先の素子に対するオブジェクト</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter _
         , ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) _
         As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same create-or-reuse rule as ConvertTypeCounter. source must not be
            ' Nothing, since SizeCode and Count are read from it with no check.
            If dest Is Nothing Then
                dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                'サイズコード
                .SizeCode = source.SizeCode
                'カウント数
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
