' Converts V74 user-authentication records into V31 ones. CreateCollection builds a fresh V31 list
' by passing each source entry to ConvertItem. MoveCollection overwrites selected entries of an
' existing V31 list in place through the same method. ConvertItem fills one V31 user by calling
' ConvertAuthUserSetting for the settings block, and ConvertTypeCounter and ConvertSizeCounter for
' each counter list. Every converter either reuses a target it is given or creates one when given
' Nothing, and the AppOption object passed down only changes how "BlackOnly" function permissions
' are mapped.
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V74toV31.UserAuth

    ''' <summary>
    ''' ユーザー認証情報変換クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CUser

#Region "CreateCollection"
        ''' <summary>
        ''' コレクション情報作成処理
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトリスト</param>
        ''' <returns>CUserInfoCollectionオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection

            ' A new list is always returned. An empty sourceList gives an empty list, and a
            ' Nothing entry in sourceList adds Nothing, because ConvertItem returns Nothing for
            ' it.
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection

            'リスト数分ループ
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList

                '機器情報生成
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' コレクション移行処理
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクトリスト</param>
        ''' <param name="destList">変換先オブジェクトリスト</param>
        ''' <param name="intStartIndex">設定を行う開始Index</param>
        ''' <returns>設定数</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer

            '更新対象のIndex配列
            Dim IndexList() As Integer = Nothing
            '設定数
            Dim intCrCount As Integer = 0
            ' intCount counts the source entries written into destList and is the return value; it
            ' also indexes IndexList to pick the next slot to fill.
            Dim intCount As Integer = 0

            ' Nothing is written unless intStartIndex is at most the last index of destList;
            ' otherwise the method returns 0 and destList is untouched.
            With destList
                '開始Indexの次から最終行まで末尾へ移動する
                If intStartIndex <= .Count - 1 Then
                    ' Collects, in ascending order, the positions from intStartIndex to the end
                    ' whose V31 flag is Appended or Modified; only these slots are overwritten.
                    ' Example: Count 5 and start 2, with flags at positions 2 to 4 of Appended,
                    ' some other flag, and Modified, give IndexList {2, 4} and intCrCount 2.
                    Dim i As Integer = intStartIndex
                    While i <= .Count - 1
                        '編集不可以外の場合
                        Select Case .Item(i).EditFlag
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified

                                'Index配列更新
                                ReDim Preserve IndexList(intCrCount)

                                'Index番号
                                IndexList(intCrCount) = i
                                intCrCount += 1
                        End Select
                        i += 1
                    End While

                    ' Without a collected slot there is nothing to overwrite, so the source list
                    ' is not walked at all.
                    If intCrCount > 0 Then
                        '移動を実行する
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                            ' Source entries whose V74 flag is Registered, Appended or Modified
                            ' are paired in order with the collected slots; an entry with any
                            ' other flag is skipped without using a slot. Continuing the example
                            ' with source flags Modified, other, Appended and Registered: the
                            ' first fills index 2, the third fills index 4, and the fourth reaches
                            ' the exit with intCount 2.
                            Select Case source.EditFlag
                                Case v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled, so extra source
                                    ' entries are dropped. If sourceList has fewer matches, the
                                    ' remaining slots keep their old content.
                                    If intCount >= intCrCount Then Exit For
                                    ' ConvertItem writes into the existing V31 object instead of
                                    ' creating a new one, so the change shows up in destList
                                    ' without assigning anything back; the return value is not
                                    ' needed here.
                                    ConvertItem(source, .Item(IndexList(intCount)), oAppOption)

                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of slots overwritten: never more than the number of
            ' collected slots, and 0 when none were found.
            Return intCount

        End Function
#End Region


#Region "機器情報個別処理"
        ''' <summary>機器情報個別</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>V31 CUserInfoオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo
            'nullの場合ここでおしまい
            If source Is Nothing Then
                ' A Nothing source yields Nothing and leaves any supplied dest unchanged.
                Return Nothing
            End If

            ' When dest is supplied, as MoveCollection does, the object is updated in place, so
            ' any member this method does not set keeps its previous value.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo
            With dest
                '認証ユーザー設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '認証装置
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        '' ↓（2012.09.18） SDK制御情報読み込み=システム認証選択画面で削除してもDBから削除されないバグを修正 ------------------------- START
                        '' この為に、追加・更新データについては新しいタグを採用するため DeviceAuthMethodを条件から外す
                        '' この為に、削除データについては古いタグを採用するため CardTypeを条件に持ってくる
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            Select Case source.UserAuthData.CardType
                                Case "Felica", "Mifare"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType

                                    ' CardAuthData is not set by ConvertAuthUserSetting, so it is
                                    ' carried into the newly built settings here, and only in this
                                    ' card case.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End Select
                        End If
                        '' ↑（2012.09.18） SDK制御情報読み込み=システム認証選択画面で削除してもDBから削除されないバグを修正 ------------------------- END
                    End With
                End If

                '累積枚数
                If source.AuthCounter IsNot Nothing Then
                    ' A fresh counter object replaces dest's counters whenever the source has
                    ' counters; when source.AuthCounter is Nothing, dest.AuthCounter is left as it
                    ' was.
                    .AuthCounter = New v3.DataObjectV31.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        'TotalCounter
                        .TotalCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list must be non-null. Each loop converts item by
                        ' item into a new V31 collection, keeping the order, and an empty list
                        ' gives an empty collection.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'CopyCounter
                        .CopyCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'PrintCounter
                        .PrintCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'ScanFaxCounter
                        .ScanFaxCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        'Size Counter
                        .TotalSizeCounterList = New v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies SizeCode
                            ' instead of CounterType.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                'ご利用可能レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the enable flag and the level are copied. source.AuthUserSetting and
                    ' its ReferLicence must be non-null, since they are read directly here.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ご利用制限グループ設定（ V3.10 対応 ）
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLicenceGroup As v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' No group data comes from the source: twenty entries with ReferGroupNo "1"
                    ' through "20", as strings, are appended to the group list of the newly built
                    ' settings object.
                    For i As Integer = 1 To 20
                        referLicenceGroup = New v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referLicenceGroup)
                    Next
                End With
                ' The two edit-flag enums are separate types, so the V74 value is translated to
                ' the V31 enum through the shared helper instead of being assigned directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV31.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function
#End Region

#Region "AuthUserSetting"
        ''' <summary>認証ユーザー設定</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">変換で利用するオプション設定</param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so an object created here is also assigned to the caller's variable;
            ' ConvertItem passes Nothing and uses the return value instead.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                'ユーザーの設定
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' 2015.02.10 Add Start V20対応
                ' 総印刷ページ数設定
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' 2015.02.10 Add End V20対応

                ' 2017.03.14 2017対応  Merge 2016年対応  CM_NQ1UIO_000008 Start
                ' 「白黒印刷設定」追加対応 20170314 Start
                '「白黒印刷設定」
                With .BwPrint
                    ' The IsPrint values copied in this block and the next, and ColorSend.IsSend,
                    ' are forced to True further down, so only IsLimitOn and Limit keep their
                    ' source values.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                '「フルカラー印刷設定」
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                '「フルカラー送信設定」
                .ColorSend.IsSend = source.ColorSend.IsSend
                ' 「白黒印刷設定」追加対応 20170314 End
                ' 2017.03.14 2017対応  Merge 2016年対応  CM_NQ1UIO_000008 End
                '機能制限設定
                With .FunctionLimit
                    ' Of these six flags, only IsEnableBox keeps its copied value; the other five
                    ' are recomputed below from the V74 string settings.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                End With

                ' 2017.08.03 2017対応  CM_NQ1UIO_000022 Start
                ' V74 → V31
                If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If
                ElseIf source.FunctionLimit.EnablePrint2 = "All" Then
                    dest.FunctionLimit.IsEnablePrint = True
                Else
                    dest.FunctionLimit.IsEnablePrint = False
                End If
                ' The same three-way mapping, applied to printing with sending.
                If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If
                ElseIf source.FunctionLimit.EnablePrintSend2 = "All" Then
                    dest.FunctionLimit.IsEnablePrintSend = True
                Else
                    dest.FunctionLimit.IsEnablePrintSend = False
                End If
                ' The same three-way mapping, applied to copying.
                If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If
                ElseIf source.FunctionLimit.EnableCopy2 = "All" Then
                    dest.FunctionLimit.IsEnableCopy = True
                Else
                    dest.FunctionLimit.IsEnableCopy = False
                End If
                ' The same three-way mapping, applied to scanning.
                If source.FunctionLimit.EnableScan2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If
                ElseIf source.FunctionLimit.EnableScan2 = "All" Then
                    dest.FunctionLimit.IsEnableScan = True
                Else
                    dest.FunctionLimit.IsEnableScan = False
                End If
                ' The same three-way mapping, applied to fax sending.
                If source.FunctionLimit.EnableFaxSend2 = "BlackOnly" Then
                    If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                ElseIf source.FunctionLimit.EnableFaxSend2 = "All" Then
                    dest.FunctionLimit.IsEnableFaxSend = True
                Else
                    dest.FunctionLimit.IsEnableFaxSend = False
                End If
                ' iWデータには無い機能
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True
                ' 2017.08.03 2017対応  CM_NQ1UIO_000022 End

                '登録可能ボックス設定
                With .BoxNumberLimit
                    ' All four box-limit fields are copied one to one without conversion.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            ' The returned object is the same one the caller's dest variable now refers to.
            Return dest

        End Function
#End Region

#Region "TypeCounter"
        ''' <summary>TypeCounterオブジェクト変換処理</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>V31 CTypeCounterオブジェクト</returns>
        ''' <remarks>
        ''' v3 DataObject/DataConvert同時使用時CTypeCounterオブジェクト用
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            ' Reuses a supplied target or creates one. ConvertItem always passes Nothing, so each
            ' converted counter there is a new object; source must be non-null.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function
#End Region

#Region "SizeCounter"
        ''' <summary>SizeCounterオブジェクト変換処理</summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>V31 CSizeCounterオブジェクト</returns>
        ''' <remarks>
        ''' v3 DataObject/DataConvert同時使用時CSizeCounterオブジェクト用
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            ' Works the same way as ConvertTypeCounter: it reuses a supplied target or creates
            ' one, then copies the size code and its count.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function
#End Region


    End Class

End Namespace
