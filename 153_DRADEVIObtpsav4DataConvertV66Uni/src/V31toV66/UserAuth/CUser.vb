' Converts user-authentication records from the V31 device data objects into the V66 ones.
' CreateCollection builds a new V66 collection with one converted item per source item.
' MoveCollection instead writes converted source items into existing V66 items that are flagged
' Modified or Appended. Both rely on ConvertItem, which copies one user record. ConvertItem hands
' its nested parts to ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter, each of
' which fills a caller-supplied target or creates a new one.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DV31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device


Namespace V31toV66.UserAuth

    ''' <summary>
    '''  ユーザー認証クラス変換用クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>コレクションの生成メソッド(一括変換用)</summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="oAppOption">アプリケーションオプション指定クラス</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks>生成したコレクションを返却する。</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DV31.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DV66.UserAuth.CUserInfoCollection
            Dim dest As New DV66.UserAuth.CUserInfoCollection
            For Each sourceItem As DV31.UserAuth.CUserInfo In sourceList
                ' Each item gets a fresh target because Nothing is passed as dest. A Nothing entry
                ' in sourceList makes ConvertItem return Nothing, and that Nothing is added as it
                ' is, so both collections keep the same count and order.
                dest.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return dest
        End Function

        ''' <summary>コレクションの移動メソッド(個別変換用)</summary>
        ''' <param name="sourceList">移動元となる機器(Unityなら"1")</param>
        ''' <param name="destList">移動先</param>
        ''' <param name="intStartIndex">移動対象コレクションを検索するインデックス</param>
        ''' <param name="oAppOption">アプリケーションオプション指定クラス</param>
        ''' <returns>変換済項目数</returns>
        ''' <remarks>移動元・移動先のコレクション間で項目の移動を行う。</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DV31.UserAuth.CUserInfoCollection, ByRef destList As DV66.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer
            ' Number of eligible V66 slots found in destList from intStartIndex onward.
            Dim intUpdateCount As Integer = 0
            ' Indices into destList of those slots, in ascending order; the array grows by one for
            ' each slot found.
            Dim aryDestIdx() As Integer = Nothing
            ' Number of source items actually converted so far, which is also the index of the
            ' next free slot in aryDestIdx.
            Dim intUpdateIdx As Integer = 0

            'ユニーク項目のためソースコレクション内は1件固定
            With destList
                ' If intStartIndex is past the last index, including any start index on an empty
                ' destList, nothing is scanned and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1

                        ' Only V66 items flagged Modified or Appended can receive data; items with
                        ' any other flag are skipped and keep their contents.
                        Select Case .Item(i).EditFlag
                            Case DV66.Common.CEnumDefine.EEditFlag.Modified, _
                                 DV66.Common.CEnumDefine.EEditFlag.Appended
                                '追加・更新用のソース検索対象
                            Case Else
                                Continue For
                        End Select

                        '更新対象
                        ReDim Preserve aryDestIdx(intUpdateCount)
                        aryDestIdx(intUpdateCount) = i
                        intUpdateCount += 1

                    Next

                    '追加・更新対象が存在する時
                    If intUpdateCount > 0 Then
                        ' Eligible source items are paired with slots in order: the first
                        ' Appended, Modified or Registered source item goes to the first slot, the
                        ' second to the second, and so on. For example, slots {2,4} and source
                        ' flags Registered, Deleted, Modified put the Registered item into index 2
                        ' and the Modified item into index 4. The method then returns 2.
                        For Each oItem As DV31.UserAuth.CUserInfo In sourceList
                            Select Case oItem.EditFlag
                                Case DV31.Common.CEnumDefine.EEditFlag.Appended, _
                                     DV31.Common.CEnumDefine.EEditFlag.Modified, _
                                     DV31.Common.CEnumDefine.EEditFlag.Registered
                                    '変換
                                    If intUpdateIdx >= intUpdateCount Then Exit For
                                    ' The existing V66 item is passed as dest, so ConvertItem
                                    ' overwrites it in place and its return value is not needed.
                                    ConvertItem(oItem, .Item(aryDestIdx(intUpdateIdx)), oAppOption)
                                    intUpdateIdx += 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of items converted, not the number of slots found. With three
            ' slots and one eligible source item, the result is 1.
            Return intUpdateIdx

        End Function


        ''' <summary>ユーザー情報クラス変換メソッド</summary>
        ''' <param name="source">変換元ユーザー情報クラス</param>
        ''' <param name="dest">変換先ユーザー情報クラス</param>
        ''' <param name="oAppOption">アプリケーションオプション指定クラス</param>
        ''' <returns>変換後ユーザー情報クラス</returns>
        ''' <remarks>変換元のユーザー情報クラスを変換先の
        ''' 形に変換する。取得対象範囲外の項目については初期値のままとする。</remarks>
        Public Shared Function ConvertItem(ByVal source As DV31.UserAuth.CUserInfo, ByVal dest As DV66.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DV66.UserAuth.CUserInfo
            '変換元がNothingの場合
            If source Is Nothing Then
                ' Returning Nothing lets CreateCollection add a Nothing entry for a Nothing source
                ' item without failing.
                Return Nothing
            End If

            'コピー先がNothing(生成されていない)の場合
            If dest Is Nothing Then
                ' Creating a new target only when none is given lets the same method serve both
                ' the bulk path and the in-place path used by MoveCollection.
                dest = New DV66.UserAuth.CUserInfo
            End If

            Dim i As Integer

            With dest


                '認証ユーザー設定
                If Not source.AuthUserSetting Is Nothing Then
                    ' Nothing is passed as the target, so dest always receives a freshly built
                    ' setting object here, even when it already had one.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                'ユーザー認証データ
                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object the target already holds; no new object
                    ' is created for it.
                    With .UserAuthData

                        ' For "BiometricAuth" none of these fields are copied, so the target keeps
                        ' whatever UserAuthData values it already had.
                        If Not (source.UserAuthData.DeviceAuthMethod = "BiometricAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' Copies the card authentication data from the source's
                            ' AuthUserSetting onto the AuthUserSetting that dest holds at this
                            ' point.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If

                    End With
                End If

                '認証ユーザーカウンター設定
                If Not source.AuthCounter Is Nothing Then
                    ' The counter object is always replaced, so no counters left from an earlier
                    ' conversion survive. If the source has no AuthCounter, the target's counter
                    ' is left untouched.
                    .AuthCounter = New DV66.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '累積カウンタリスト
                        .TotalCounterList = New DV66.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt from scratch in source order,
                        ' one new converted element per source element; an empty source list gives
                        ' an empty target list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'コピーカウンタリスト
                        .CopyCounterList = New DV66.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'プリントカウンタリスト
                        .PrintCounterList = New DV66.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '送信・FAXカウンタリスト
                        .ScanFaxCounterList = New DV66.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '用紙サイズ別累積カウンタリスト
                        .TotalSizeCounterList = New DV66.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If


                'ユーザー参照権限設定-参照レベル設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These values are read from source.AuthUserSetting with no Nothing check.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                'ユーザー参照権限設定-参照グループ設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    Dim oModel As DV66.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends 20 groups numbered "1" through "20", whatever the source holds. Only
                    ' the group number is set on each new entry; nothing else is copied from the
                    ' source's group settings.
                    For i = 1 To 20 'Unity仕様は固定で20

                        oModel = New DV66.UserAuth.Parameter.CUserReferLicenceGroup
                        oModel.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(oModel)

                    Next i

                End With

                ' The V31 edit flag is mapped to its V66 value by Common.CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' The same instance passed in as dest is returned when one was given, otherwise the
            ' new one.
            Return dest

        End Function

        ''' <summary>ユーザー認証設定変換メソッド</summary>
        ''' <param name="source">変換元ユーザー認証設定クラス</param>
        ''' <param name="dest">変換先ユーザー認証設定クラス</param>
        ''' <param name="oAppOption">アプリケーションオプション指定</param>
        ''' <returns>変換後ユーザー認証設定クラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DV31.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DV66.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DV66.UserAuth.Parameter.CAuthUserSetting
            'コピー先がNothing(生成されていない)の場合
            If dest Is Nothing Then
                ' dest is ByRef, so a target created here is also visible through the caller's own
                ' variable.
                dest = New DV66.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest

                ' source is used with no Nothing check; ConvertItem calls this method only when
                ' source.AuthUserSetting is not Nothing.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                'トラック名が未設定の場合には、同期無効とする
                If Not (String.IsNullOrEmpty(.TrackName)) Then
                    ' Synchronisation follows TrackName alone: for example, TrackName "Sales"
                    ' gives "On", while an empty or Nothing TrackName gives "Off".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能制限
                With .FunctionLimit
                    ' The six Boolean switches are copied as they are, and five of them also get a
                    ' string form below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Each string form is "Off" when the function is disabled. When it is enabled,
                    ' the value is "All" if BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                    ' if it is not; for example, copy enabled with the option off gives
                    ' EnableCopy2 = "BlackOnly". IsEnableBox has no string form.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If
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

                End With '機能制限

                '総印刷枚数制限
                With .TotalPrint
                    ' The limit groups below copy field by field into sub-objects the target
                    ' already holds, so those sub-objects must exist on a new target.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒印刷制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス作成上限
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the target carries both forms exactly as the source had them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>カウンタクラスの変換メソッド</summary>
        ''' <param name="source">変換元カウンタクラス</param>
        ''' <param name="dest">変換先カウンタクラス</param>
        ''' <returns>変換後カウンタクラス</returns>
        ''' <remarks>MFPから取得したカウンタクラスをデータベース保持する
        ''' 形を変換する。取得対象範囲外の項目については初期値のままとする。</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DV31.UserAuth.Parameter.CTypeCounter, ByRef dest As DV66.UserAuth.Parameter.CTypeCounter) As DV66.UserAuth.Parameter.CTypeCounter
            'コピー先がNothing(生成されていない)の場合
            If dest Is Nothing Then
                ' dest is ByRef, so a target created here also reaches the caller's variable. An
                ' existing dest is overwritten in place.
                dest = New DV66.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Only the counter type and its count are carried over; any other fields of the
                ' target keep their initial values.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>カウンタクラスの変換メソッド</summary>
        ''' <param name="source">変換元カウンタクラス</param>
        ''' <param name="dest">変換先カウンタクラス</param>
        ''' <returns>変換後カウンタクラス</returns>
        ''' <remarks>MFPから取得したカウンタクラスをデータベース保持する
        ''' 形を変換する。取得対象範囲外の項目については初期値のままとする。</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DV31.UserAuth.Parameter.CSizeCounter, ByRef dest As DV66.UserAuth.Parameter.CSizeCounter) As DV66.UserAuth.Parameter.CSizeCounter
            'コピー先がNothing(生成されていない)の場合
            If dest Is Nothing Then
                ' dest is ByRef, so a counter created here is also returned through the caller's
                ' variable; ConvertItem always passes Nothing and uses the return value.
                dest = New DV66.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Only the size code and its count are copied; any other fields of the target keep
                ' their initial values.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
