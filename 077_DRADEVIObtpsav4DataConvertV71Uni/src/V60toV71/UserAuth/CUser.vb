' Converts user authentication records from the DataObjectV60 model into the DataObjectV71 model.
' It can either build a whole new collection or write into chosen items of an existing one.
' CreateCollection and MoveCollection both pass each record through ConvertItem. ConvertItem calls
' ConvertAuthUserSetting for the user settings, and ConvertTypeCounter or ConvertSizeCounter for
' every counter entry. Each Convert method fills the destination object it is given, or a new one
' when given Nothing, and returns it. The IsMonochrome flag is passed down to
' ConvertAuthUserSetting, where it changes how three function-limit values are copied.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V60toV71.Common
Namespace V60toV71.UserAuth
''' <summary>
''' Holds only Shared functions and no fields, so every call works solely on its arguments.
''' </summary>
Public Class CUser

#Region "User"

    ''' <summary>
    ''' ユーザー情報移行用(一括)
    ''' </summary>
    ''' <param name="sourceList">移行元ユーザー情報リスト</param>
    ''' <param name="oAppOption">パラメーター</param>
    ''' <returns>移行先ユーザー情報リスト</returns>
    ''' <remarks>一括移行</remarks>
    ''' <history>2013/01/09  ユーザー情報を追加(V2.7)</history>
    ''' <history>2014/01/17  エラーハンドル機能追加(V5.5対応)</history>
    ''' <history>2016/04/12  カラー設定削除(1634)に伴う処理削除</history>
    Public Shared Function CreateCollection(sourceList As DataObjectV60.Device.UserAuth.CUserInfoCollection, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CUserInfoCollection
        '移行先データリスト
        Dim oDataOut As New DataObjectV71.Device.UserAuth.CUserInfoCollection()

        'CollecitonBaseに対応するため変換に変更
        For Each OldItem As DataObjectV60.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem build a fresh V71 item, so the
            ' output follows the order of sourceList. For a Nothing element, ConvertItem returns
            ' Nothing, and that return value is what gets added.
            oDataOut.Add(ConvertItem(OldItem, Nothing, oAppOption, IsMonochrome))
        Next

        ' An empty sourceList gives an empty collection that is not Nothing.
        Return oDataOut

    End Function

    ''' <summary>ユーザー情報移行処理(個別)</summary>
    ''' <param name="destList">ユーザー情報最新バージョン</param>
    ''' <param name="sourceList">ユーザー情報過去バージョン</param>
    ''' <param name="intStartIndex">移行対象の開始位置</param>
    ''' <returns>移行件数</returns>
    ''' <history>
    ''' <para>2013/01/24  新規作成</para>
    ''' <para>2013/08/21  リストから取得する際にコピーではなく参照を取得するよう変更</para>
    ''' <para>2013/09/27  V2.6パッチ適用</para>
    ''' <para>2013/12/12  介在者の状態変更(V5.5対応)</para>
    ''' <para>2014/01/17  エラーハンドル機能追加(V5.5対応)</para>
    ''' <para>2016/04/12  カラー設定削除(1634)による処理削除</para>
    ''' </history>
    Public Shared Function MoveCollection(sourceList As DataObjectV60.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV71.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Integer

        '移行済みリスト
        Dim intHistoryArray As Integer() = Nothing
        '移行済みリスト件数
        Dim intHistoryCount As Integer = 0
        '移行済み用ループカウンター
        Dim intNo As Integer = 0
        ' Only the items inside destList are changed in place; the list itself is not replaced or
        ' resized here, even though it is passed ByRef.
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                '移行済みリスト作成
                For intLoop As Integer = intStartIndex To .Count - 1
                    '移行処理済
                    If (.Item(intLoop).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended _
                        Or .Item(intLoop).EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        ' The array grows by one slot per match, so it ends holding exactly
                        ' intHistoryCount indices in ascending order. Example: with five items and
                        ' intStartIndex 2, flags on items 2 and 4 give {2, 4} and a count of 2.
                        ReDim Preserve intHistoryArray(intHistoryCount)
                        intHistoryArray(intHistoryCount) = intLoop
                        intHistoryCount += 1
                    End If
                Next

                ' When no destination item from intStartIndex on is Appended or Deleted, there is
                ' no slot to write into. In that case sourceList is not read and 0 is returned.
                If intHistoryCount > 0 Then

                    '介在者を一旦作成
                    For Each OldItem As DataObjectV60.Device.UserAuth.CUserInfo In sourceList

                        ' Source items with any other flag are passed over and use up no
                        ' destination slot.
                        Select Case OldItem.EditFlag

                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' The k-th source item flagged Create, Update or Delete is written
                                ' into the k-th flagged destination index, so order, not identity,
                                ' pairs them. Flagged source items beyond the recorded indices
                                ' are not written.
                                If intNo >= intHistoryCount Then Exit For
                                ' ConvertItem overwrites the existing destination object rather
                                ' than inserting a new one, so its return value is not needed.
                                ' Continuing the example, if three source items are flagged, the
                                ' first two go into items 2 and 4 and the third is not written.
                                ConvertItem(OldItem, .Item(intHistoryArray(intNo)), oAppOption, IsMonochrome)
                                intNo += 1

                        End Select
                    Next
                End If
            End If

        End With

        ' Returns the number of items actually written, which is at most intHistoryCount and is 0
        ' when nothing matched.
        Return intNo
    End Function

    ''' <summary>
    ''' ユーザー情報移行処理
    ''' </summary>
    ''' <param name="source">移行元ユーザー情報クラス(V6.0)</param>
    ''' <param name="dest">移行先ユーザー情報クラス(V6.9)</param>
    ''' <param name="oAppOption">パラメーター</param>
    ''' <returns>変換後のデータオブジェクト</returns>
    ''' <history>
    ''' <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    ''' <para>2013/01/22  機能不可の場合、全てのデータを機能不可データに変換するよう、menthod9を修正</para>
    ''' <para>2014/01/17  エラーハンドル機能追加(V5.5対応)</para>
    ''' <para>2015/07/10  Copy2,Print2,PrintSendの既定値を初期値にする(V6.0対応)</para>
    ''' <para>2016/04/12  カラー設定削除(1634)による処理削除</para>
    ''' </history>
    Public Shared Function ConvertItem(source As DataObjectV60.Device.UserAuth.CUserInfo, dest As DataObjectV71.Device.UserAuth.CUserInfo, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.CUserInfo

        Dim intLoop As Integer
        Dim intGroupNo As Integer

        Dim oUserReferLicenceGroup As DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup       ' ユーザー参照可能ライセンスグループクラス
        Dim oDatOut As DataObjectV71.Device.UserAuth.CUserInfo
        Dim oAuthUserSetting As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
        Dim oUserAuthData As DataObjectV71.Device.UserAuth.Parameter.CUserAuthData
        Dim oAuthCounter As DataObjectV71.Device.UserAuth.Parameter.CAuthCounter
        Dim oTypeCounter As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        Dim oSizeCounter As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        Dim oUserReferLevelSetting As DataObjectV71.Device.UserAuth.Parameter.CUserReferLevelSetting
        Dim oUserReferGroupSetting As DataObjectV71.Device.UserAuth.Parameter.CUserReferGroupSetting


        ' A Nothing source gives Nothing and leaves dest untouched, even when dest was supplied.
        If source Is Nothing Then
            Return Nothing
        End If

        ' A supplied dest lets MoveCollection update an item already in its list, while
        ' CreateCollection passes Nothing and gets a new item back.
        If dest Is Nothing Then
            '移行先データがなければInstance
            dest = New DataObjectV71.Device.UserAuth.CUserInfo
        End If
        '移行先データ
        oDatOut = dest

        ' 認証ユーザー設定
        oDatOut.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

        ' UserAuthData on the destination is edited in place, so it must already exist on oDatOut.
        ' When the source has none, the destination's UserAuthData is left as it was.
        If Not source.UserAuthData Is Nothing Then
            oUserAuthData = oDatOut.UserAuthData

            ' Only card authentication is carried across; for any other method the destination
            ' UserAuthData fields keep their current values.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                '移行データ
                oUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                oUserAuthData.AuthNo = source.UserAuthData.AuthNo
                oUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                oUserAuthData.AuthData = source.UserAuthData.AuthData
                oUserAuthData.CardType = source.UserAuthData.CardType
                ' This has to come after the AuthUserSetting assignment above, which replaced
                ' dest.AuthUserSetting with a new object; done earlier, this value would be lost.
                ' Note that it reads source.AuthUserSetting, not source.UserAuthData.
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If

            oUserAuthData = Nothing
        End If

        ' 認証カウンター
        If Not source.AuthCounter Is Nothing Then

            ' 認証カウンター
            oDatOut.AuthCounter = New DataObjectV71.Device.UserAuth.Parameter.CAuthCounter

            ' A new CAuthCounter has just replaced any counter on dest, so counters from an
            ' earlier conversion of the same item are not kept. When source.AuthCounter is
            ' Nothing, the destination counter is left as it was.
            oAuthCounter = oDatOut.AuthCounter

            oAuthCounter.AuthNo = source.AuthCounter.AuthNo
            oAuthCounter.UserType = source.AuthCounter.UserType

            ' カウンター情報取得設定
            intLoop = 0

            ' カウンター種別（合計）
            oAuthCounter.TotalCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection

            ' Each list is recreated empty before filling. Each entry becomes a new V71 counter
            ' because Nothing is passed as the destination, and entries keep the source order.
            For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1

                oAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intLoop), Nothing))

            Next

            ' カウンター種別（コピー）
            oAuthCounter.CopyCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection

            For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1

                oAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intLoop), Nothing))

            Next

            ' カウンター種別（プリント）
            oAuthCounter.PrintCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
            For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1

                oAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intLoop), Nothing))

            Next

            ' カウンター種別（スキャンFAX）
            oAuthCounter.ScanFaxCounterList = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
            ' The five source lists are read without a Nothing check, so each must exist whenever
            ' source.AuthCounter does.
            For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                oAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intLoop), Nothing))

            Next

            ' カウンター大きさ（合計）
            oAuthCounter.TotalSizeCounterList = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
            For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1

                ' Size counters go through ConvertSizeCounter, which copies a size code rather
                ' than a counter type.
                oAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intLoop), Nothing))

            Next

            oAuthCounter = Nothing
        End If

        ' ユーザー権限付与設定
        oUserReferLevelSetting = oDatOut.AuthUserSetting.ReferLicence.ReferLevelSetting
        ' Reads through source.AuthUserSetting.ReferLicence without a Nothing check. It writes
        ' into the ReferLevelSetting of the AuthUserSetting object built earlier in this method.
        oUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
        oUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        oUserReferLevelSetting = Nothing

        ' ユーザー権限付与設定
        oUserReferGroupSetting = oDatOut.AuthUserSetting.ReferLicence.ReferGroupSetting
        ' Twenty groups numbered "1" to "20" are added as strings, regardless of the source data.
        ' Because AuthUserSetting was replaced earlier, re-converting an existing dest through
        ' MoveCollection adds them to the new object, not on top of an earlier set.
        For intGroupNo = 1 To 20

            oUserReferLicenceGroup = New DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
            oUserReferLicenceGroup.ReferGroupNo = intGroupNo.ToString
            oUserReferGroupSetting.ReferGroupList.Add(oUserReferLicenceGroup)

        Next
        oUserReferGroupSetting = Nothing

        ' The V60 edit flag is mapped to the V71 enumeration by CCommon.GetEditFlag. This is the
        ' flag MoveCollection later checks on destination items.
        oDatOut.EditFlag = CCommon.GetEditFlag(source.EditFlag)



        oDatOut.IsExecuteCounterClear = source.IsExecuteCounterClear
        oDatOut = Nothing
        ' dest and oDatOut refer to the same object, so clearing oDatOut does not affect what is
        ' returned.
        Return dest
    End Function

#End Region

    ''' <summary>
    ''' 認証ユーザー設定
    ''' </summary>
    ''' <param name="source">旧バージョン(入力)</param>
    ''' <param name="dest">最新バージョン(出力)</param>
    ''' <returns>最新バージョン(出力)</returns>
    ''' <history>
    ''' <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    ''' <para>2013/08/21  リストから取得する際にコピーではなく参照を取得するよう変更</para>
    ''' <para>2013/09/26  V2.6パッチ適用(TP書式設定①対応)</para>
    ''' <para>2014/01/17  エラーハンドル機能追加(V5.5対応)</para>
    ''' <para>2016/04/12  カラー設定削除(1634)による処理削除</para>
    ''' </history>
    Public Shared Function ConvertAuthUserSetting(source As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting

        Dim oTotalPrint As DataObjectV71.Device.UserAuth.Parameter.CTotalPrint
        Dim oBwPrint As DataObjectV71.Device.UserAuth.Parameter.CBwPrint
        Dim oColorPrint As DataObjectV71.Device.UserAuth.Parameter.CColorPrint
        Dim oColorSend As DataObjectV71.Device.UserAuth.Parameter.CUserColorSend
        Dim oFunctionLimit As DataObjectV71.Device.UserAuth.Parameter.CFunctionLimit
        Dim oBoxNumberLimit As DataObjectV71.Device.UserAuth.Parameter.CUserBoxLimit

        ' A new setting is built when dest is Nothing. Because dest is ByRef, a caller passing a
        ' variable also receives that new instance. ConvertItem passes Nothing directly, so it
        ' always gets a fresh object.
        If dest Is Nothing Then
            '新規作成
            dest = New DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        'InstanceをMe
        With dest
            ' source is dereferenced without a check, so it must not be Nothing; its scalar
            ' fields, the password among them, are copied as they are.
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

            ' Sub-objects such as TotalPrint are not created here; they are taken from dest and
            ' edited in place, so dest must already hold them.
            oTotalPrint = .TotalPrint
            oTotalPrint.Limit = source.TotalPrint.Limit
            oTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
            oTotalPrint = Nothing

            oBwPrint = .BwPrint
            oBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
            oBwPrint.IsPrint = source.BwPrint.IsPrint
            oBwPrint.Limit = source.BwPrint.Limit
            oBwPrint = Nothing

            oColorPrint = .ColorPrint
            ' colorprint
            oColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
            oColorPrint.IsPrint = source.ColorPrint.IsPrint
            oColorPrint.Limit = source.ColorPrint.Limit
            oColorPrint = Nothing

            oColorSend = .ColorSend
            ' colorsend
            oColorSend.IsSend = source.ColorSend.IsSend
            oColorSend = Nothing

            oFunctionLimit = .FunctionLimit
            oFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
            oFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
            oFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
            oFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
            oFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
            oFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
            oFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
            oFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            oFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
            oFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
            oFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
            oFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
            oFunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
            oFunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

            ' For colour devices the three values are copied unchanged, so a source EnablePrint2
            ' of "BlackOnly" stays "BlackOnly".
            If Not IsMonochrome Then

                oFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                oFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                oFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

            Else

                ' On a monochrome device only "BlackOnly" is rewritten, to "All", and any other
                ' value passes through. For example, a source EnableCopy2 of "BlackOnly" becomes
                ' "All", while "All" stays "All".
                If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                    '旧UIでのBlackOnlyは最下位に戻す
                    oFunctionLimit.EnableCopy2 = "All"
                Else
                    oFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
                End If

                If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                    '旧UIでのBlackOnlyは最下位に戻す
                    oFunctionLimit.EnablePrint2 = "All"
                Else
                    oFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
                End If

                If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                    '旧UIでのBlackOnlyは最下位に戻す
                    oFunctionLimit.EnablePrintSend2 = "All"
                Else
                    oFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                End If

            End If

            ' Scan and fax-send limits have no monochrome handling here and are copied whatever
            ' IsMonochrome is.
            oFunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2
            oFunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            oFunctionLimit = Nothing

            oBoxNumberLimit = .BoxNumberLimit
            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so each
            ' keeps its source value.
            oBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
            oBoxNumberLimit.Limit = source.BoxNumberLimit.Limit
            oBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
            oBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
            oBoxNumberLimit = Nothing

        End With

        ' Returns the same object that dest now refers to, whether supplied or created above.
        Return dest
    End Function

    ''' <summary>
    ''' 種別カウンター
    ''' </summary>
    ''' <param name="source">旧バージョン(入力)</param>
    ''' <param name="dest">最新バージョン(出力)</param>
    ''' <returns>最新バージョン(出力)</returns>
    ''' <history>
    ''' <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    ''' <para>2013/09/26  V2.6パッチ適用(TP書式設定①対応)</para>
    ''' </history>
    Public Shared Function ConvertTypeCounter(source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        ' ByRef dest hands a newly created counter back to a caller that passed a variable.
        ' ConvertItem passes Nothing and uses the return value instead.
        If dest Is Nothing Then
            '新規作成
            dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            'InstanceをMe
            .CounterType = source.CounterType
            ' Only the type and count are copied, overwriting those two values when an existing
            ' dest is reused.
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' カウンター大きさ
    ''' </summary>
    ''' <param name="source">旧バージョン(入力)</param>
    ''' <param name="dest">最新バージョン(出力)</param>
    ''' <history>
    ''' <para>2013/01/09  ユーザー情報を追加(V2.7)</para>
    ''' <para>2013/09/26  V2.6パッチ適用(TP書式設定①対応)</para>
    ''' </history>
    Public Shared Function ConvertSizeCounter(source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            '新規作成
            dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            'InstanceをMe
            .SizeCode = source.SizeCode
            ' Copies the size code and count. Like ConvertTypeCounter, it reuses a supplied dest
            ' and creates one only when given Nothing.
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
