' Converts user authentication records from the v5211 data objects into the v511s data objects.
' CreateCollection builds a new destination list by passing each source item to ConvertItem with
' no destination, while MoveCollection writes converted source items into existing destination
' slots whose edit flag is Deleted or Registered. ConvertItem copies the auth user setting through
' ConvertAuthUserSetting, copies card data only for the "CardAuth" method, and rebuilds the
' counter lists through ConvertTypeCounter and ConvertSizeCounter. The app option is read only in
' ConvertAuthUserSetting, which uses it to resolve "BlackOnly" colour settings; the other methods
' just pass it along.
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace v5211tov511s.UserAuth
    ''' <summary>
    ''' User
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' 新規コレクションを生成します。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="oAppOption">変換オプション</param>
        ''' <returns>新規コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
            ' The result has one entry per source item, in source order.
            Dim retList As New CUserInfoCollection

            For Each item As DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh CUserInfo; a
                ' Nothing source item makes ConvertItem return Nothing, and that Nothing is added
                ' as an entry.
                retList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return retList
        End Function
        ''' <summary>
        ''' 既存コレクションの再利用アイテムに、新規コレクションからデータをコピーします。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">変換先インデックスの開始位置</param>
        ''' <param name="oAppOption">変換オプション</param>
        ''' <returns>コピーしたアイテム数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Loop index over destination slots from the start index to the end.
            Dim cntItem As Integer
            '再利用対象
            Dim reusableIndexList() As Integer = Nothing
            ' Always equals the number of entries stored in reusableIndexList.
            Dim reusableCount As Integer = 0

            ' Counts source items written into reused slots; this is also the return value.
            Dim cntProcess As Integer = 0

            With destList
                ' When the start index is past the last item, no slot is sought and the
                ' method returns 0.
                If intStartIndex <= (.Count - 1) Then
                    '開始位置より右にて再利用可能かチェック
                    For cntItem = intStartIndex To (.Count - 1)
                        ' A destination slot can be overwritten only when its flag is Deleted or
                        ' Registered; slots with any other flag are left untouched.
                        Select Case .Item(cntItem).EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The array grows by one per hit. Example: destList has 5 items,
                                ' start index 2, and flags at 2, 3, 4 are Registered, Modified,
                                ' Deleted, so the array becomes {2, 4} and reusableCount is 2.
                                ReDim Preserve reusableIndexList(reusableCount)
                                reusableIndexList(reusableCount) = cntItem
                                reusableCount += 1
                            Case Else
                        End Select
                    Next

                    '再利用対象が存在する場合は再利用開始
                    If reusableCount > 0 Then
                        ' Only source items flagged Registered, Appended or Modified are placed;
                        ' other source items are skipped and use no slot.
                        For Each sourceItem As DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every reusable slot is filled. With the two slots
                                    ' above and three qualifying source items, the first two go to
                                    ' indices 2 and 4, the third is not placed, and the method
                                    ' returns 2.
                                    If cntProcess >= reusableCount Then Exit For
                                    ' The existing slot object is passed as dest, so ConvertItem
                                    ' overwrites it in place and the returned reference is not
                                    ' needed.
                                    ConvertItem(sourceItem, .Item(reusableIndexList(cntProcess)), oAppOption)
                                    cntProcess += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            Return cntProcess
        End Function

        ''' <summary>
        ''' 既存アイテムに対して新規アイテムよりコピー
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">変換オプション</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
            ' Index for the counter list copies.
            Dim cntItem As Integer
            ' Group number counter for the 20 default refer groups.
            Dim cntItem1 As Integer

            ' A Nothing source returns Nothing and leaves any passed destination untouched.
            If CType(source, DataObjectV5211.Device.UserAuth.CUserInfo) Is Nothing Then
                Return Nothing
            End If
            If CType(dest, CUserInfo) Is Nothing Then
                ' Only when no destination is given; a reused slot keeps its own object.
                dest = New CUserInfo
            End If

            With dest
                ' Nothing is passed, so a new setting object always replaces the one dest held,
                ' even when a slot is reused.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    ' Writes into the UserAuthData object dest already holds instead of creating a
                    ' new one.
                    With .UserAuthData
                        ' Only card authentication data is copied. For any other method the five
                        ' fields keep their earlier values, which in a reused slot are the
                        ' previous user's values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If
                ' When the source has no counter, dest keeps whatever AuthCounter it already had,
                ' and the refer licence defaults below are not applied.
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so counters from a reused
                    ' slot are discarded.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Each list is rebuilt element by element in source order. The loop reads
                        ' Count on the source list, so that list must not be Nothing.
                        .TotalCounterList = New CTypeCounterCollection
                        For cntItem = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(cntItem), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For cntItem = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(cntItem), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For cntItem = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(cntItem), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For cntItem = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(cntItem), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For cntItem = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(cntItem), Nothing))
                        Next
                    End With

                    '機能権限別利用制限を初期化
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' Resets the level setting on the AuthUserSetting created above; this
                        ' happens only when the source has an AuthCounter.
                        .SetDefault()
                    End With
                    '機能別利用制限の初期化
                    Dim objReferLicenceGroup As DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    '変換先Groupにデフォルト値をset
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' Appends 20 groups whose numbers are the strings "1" through "20" to the
                        ' setting created for this item.
                        For cntItem1 = 1 To 20
                            objReferLicenceGroup = New DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            objReferLicenceGroup.ReferGroupNo = cntItem1.ToString
                            .ReferGroupList.Add(objReferLicenceGroup)
                        Next
                    End With
                End If

                ' Translates the v5211 edit flag into the v511s enum using the shared common
                ' helper.
                .EditFlag = bt.psa.v4.DataConvertv5211.UnityToUnity.v5211tov511s.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' Returns the new or passed-in destination, now filled.
            Return dest
        End Function
        ''' <summary>
        ''' 認証ユーザー設定を変換
        ''' </summary>
        ''' <param name="oAppOption">変換オプション</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
            ' dest is ByRef, so a caller's variable receives the new object; ConvertItem passes a
            ' literal Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            With dest
                ' Straight field copies, including the password; source is not checked for
                ' Nothing.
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

                With .ColorSend
                    ' This copied value is overwritten with True further down, and ColorPrint and
                    ' BwPrint are also set to True regardless of the source or the option.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    ' Print, Copy, Scan and FaxSend are overwritten below from the string
                    ' settings, so only IsEnablePrintSend and IsEnableScanToUsb keep these copied
                    ' values.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                ''白黒印刷機能制限等を確認する。 Browser設定：カラー機能制限
                ''該当設定項目のドキュメント
                ''AuthUser.FunctionLimit.IsEnablePrint             : カラー印刷
                ''AuthUser.FunctionLimit.IsEnableCopy              : カラーコピー
                ''AuthUser.FunctionLimit.IsEnableScan              : カラースキャン
                ''AuthUser.FunctionLimit.IsEnableFaxSend           : カラーファクス送信
                ''AuthUser.ColorSend.IsSend                        : カラー送信  
                ''ColorPrint.IsPrint                               : カラー印刷 → True（自動）
                ''BwPrint.IsPrint                                  : 白黒印刷 → True（自動）

                With source.FunctionLimit
                    ' "BlackOnly" maps to the option flag, "All" maps to True, and any other
                    ' value, including Nothing, maps to False. Example: "BlackOnly" with the
                    ' option set to False gives IsEnablePrint = False.
                    If .EnablePrint2 = "BlackOnly" Then
                        '「黒のみ」
                        '変換オプション：一括機能変換「黒のみ→カラー」にてTrueを選択の場合：True（黒のみ）
                        '変換オプション：一括機能変換「黒のみ→カラー」にてFalseを選択の場合：False
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        '「すべて」
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        '「使用しない」
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    ' The same three-way rule as for printing, applied to copy.
                    If .EnableCopy2 = "BlackOnly" Then
                        '「黒のみ」
                        '変換オプション：一括機能変換「黒のみ→カラー」にてTrueを選択の場合：True（黒のみ）
                        '変換オプション：一括機能変換「黒のみ→カラー」にてFalseを選択の場合：False
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        '「すべて」
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        '「使用しない」
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    ' The same three-way rule, applied to scan.
                    If .EnableScan2 = "BlackOnly" Then
                        '「黒のみ」
                        '変換オプション：一括機能変換「黒のみ→カラー」にてTrueを選択の場合：True（黒のみ）
                        '変換オプション：一括機能変換「黒のみ→カラー」にてFalseを選択の場合：False
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        '「すべて」
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        '「使用しない」
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    ' The same three-way rule, applied to fax send; the three colour flags that
                    ' follow are forced to True afterwards.
                    If .EnableFaxSend2 = "BlackOnly" Then
                        '「黒のみ」
                        '変換オプション：一括機能変換「黒のみ→カラー」にてTrueを選択の場合：True（黒のみ）
                        '変換オプション：一括機能変換「黒のみ→カラー」にてFalseを選択の場合：False
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        '「すべて」
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        '「使用しない」
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    '変換オプション：一括機能変換「黒のみ→カラー」にてTrue/Falseを選択の場合：True
                    dest.ColorSend.IsSend = True
                    '変換オプション：一括機能変換「黒のみ→カラー」にてTrue/Falseを選択の場合：True
                    dest.ColorPrint.IsPrint = True
                    '変換オプション：一括機能変換「黒のみ→カラー」にてTrue/Falseを選択の場合：True
                    dest.BwPrint.IsPrint = True
                End With

            End With

            ' Returns the same object that was written into dest.
            Return dest
        End Function
        ''' <summary>
        ''' 種別カウンターを変換
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As CTypeCounter
            ' Same create-if-missing pattern as the other converters; source must not be Nothing.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                ' Copies the counter type and its count unchanged.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' サイズカウンターを変換
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As CSizeCounter
            ' Same create-if-missing pattern; source must not be Nothing.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                ' Copies the size code and its count unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
