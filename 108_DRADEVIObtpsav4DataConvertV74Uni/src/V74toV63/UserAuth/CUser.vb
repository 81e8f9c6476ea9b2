' Converts V74 device user-authentication records into the V63 object model. CreateCollection
' builds a new V63 list by converting every source user, while MoveCollection writes converted
' users into free slots of an existing V63 list. Both send each user through ConvertItem, which
' hands the settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter
' or ConvertSizeCounter. These helpers take a dest argument: Nothing makes them create a new
' object, and an existing object is overwritten in place. The CAppOption value is used only by the
' print-related function-limit conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV63.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common

Namespace V74toV63.UserAuth
    ''' <summary>
    ''' Has only Shared functions and no fields, so calls need no instance and keep no state between
    ''' them.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報リスト生成処理
        ''' </summary>
        ''' <param name="sourceList">ユーザー情報リスト</param>
        ''' <param name="oAppOption">アプリケーション機能オプション</param>
        ''' <returns>ユーザー情報リスト(V63)</returns>
        Public Shared Function CreateCollection(sourceList As SrcUserAuth.CUserInfoCollection, oAppOption As CAppOption) As DestUserAuth.CUserInfoCollection

            ' A new collection is built on every call and sourceList is only read. Each element
            ' gets its own new V63 object because Nothing is passed as dest.
            Dim oUserInfoCollection As DestUserAuth.CUserInfoCollection = New DestUserAuth.CUserInfoCollection

            ' Every element is converted whatever its EditFlag, unlike in MoveCollection, and
            ' order is kept. A Nothing element makes ConvertItem return Nothing, and that Nothing
            ' is what gets added.
            For Each oSourceUserInfo As SrcUserAuth.CUserInfo In sourceList
                ' ユーザー情報変換
                oUserInfoCollection.Add(ConvertItem(oSourceUserInfo, Nothing, oAppOption))
            Next

            Return oUserInfoCollection

        End Function

        ''' <summary>
        ''' ユーザー情報設定チェック処理
        ''' </summary>
        ''' <param name="sourceList">ユーザー情報リスト</param>
        ''' <param name="destList">ユーザー情報リスト(V63)</param>
        ''' <param name="intStartIndex">設定開始インデックス</param>
        ''' <param name="oAppOption">アプリケーション機能オプション</param>
        ''' <returns>(戻り値=移送した件数)</returns>
        Public Shared Function MoveCollection(sourceList As SrcUserAuth.CUserInfoCollection,
                                              ByRef destList As DestUserAuth.CUserInfoCollection,
                                              intStartIndex As Integer,
                                              oAppOption As CAppOption) As Integer

            ' aryIndex holds the destList positions that may be overwritten. It stays Nothing
            ' until the first one is found, then grows by one through ReDim Preserve for each hit.
            Dim aryIndex() As Integer = Nothing
            Dim lngIndexCount As Integer = 0
            Dim lngMoveCount As Integer = 0

            ' 未設定の領域があるかチェック
            If intStartIndex <= (destList.Count - 1) Then

                ' 未設定領域インデックス検証
                Dim lngDestTempIndex As Integer
                ' Only entries flagged Appended or Modified are recorded as writable. Entries with
                ' any other flag are left untouched.
                For lngDestTempIndex = intStartIndex To destList.Count - 1

                    ' 設定可能領域の場合
                    Select Case destList.Item(lngDestTempIndex).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Appended, DestCommon.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve aryIndex(lngIndexCount)
                            aryIndex(lngIndexCount) = lngDestTempIndex
                            lngIndexCount += 1
                    End Select

                Next

                ' 未設定領域に設定改めて確認
                If lngIndexCount > 0 Then

                    ' Each record flagged None, Update or Delete takes the next collected slot in
                    ' order. Qualifying items beyond the last slot are not converted.
                    For Each oSourceUserInfo As SrcUserAuth.CUserInfo In sourceList

                        ' Example: if indexes 2 and 4 qualify but 3 does not, aryIndex becomes {2,
                        ' 4}. With three qualifying source users, the first two are written into
                        ' items 2 and 4, the third reaches the Exit For, and 2 is returned. Source
                        ' users with any other flag are skipped and use no slot.
                        Select Case oSourceUserInfo.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Registered,
                                 SrcCommon.CEnumDefine.EEditFlag.Modified,
                                 SrcCommon.CEnumDefine.EEditFlag.Deleted

                                ' 未設定領域にデータ移送
                                If lngMoveCount >= lngIndexCount Then Exit For
                                ' The existing V63 item is passed as dest, so it is overwritten in
                                ' place and the returned reference need not be stored. The item
                                ' keeps its position, but its EditFlag is replaced by the mapped
                                ' source flag.
                                ConvertItem(oSourceUserInfo,
                                                 destList.Item(aryIndex(lngMoveCount)),
                                                 oAppOption)
                                lngMoveCount += 1

                        End Select

                    Next

                End If

            End If

            ' This is the number of slots filled. It is 0 when intStartIndex is past the
            ' last index of destList, or when no free slot is found.
            Return lngMoveCount

        End Function

        ''' <summary>
        '''ユーザー情報変換処理
        ''' </summary>
        '''<param name="source">ユーザー情報</param>
        ''' <param name="oAppOption">アプリケーション機能オプション</param>
        ''' <returns>ユーザー情報(V63)</returns>
        Public Shared Function ConvertItem(source As SrcUserAuth.CUserInfo, dest As DestUserAuth.CUserInfo, oAppOption As CAppOption) As DestUserAuth.CUserInfo
            ' A Nothing source returns Nothing without touching dest, so a passed-in list item
            ' stays as it was.
            If source Is Nothing Then
                Return Nothing
            End If

            ' CreateCollection passes Nothing and gets a new object. MoveCollection passes a list
            ' item, which is reused, so any field this method does not assign keeps its earlier
            ' value there.
            If dest Is Nothing Then
                dest = New DestUserAuth.CUserInfo()
            End If

            ' AuthUserSetting is always replaced by a new object from ConvertAuthUserSetting, so
            ' whatever a reused item held there is discarded. The card data, refer level and refer
            ' groups set below all go onto this new object.
            With dest

                ' 認証ユーザー設定のコピー(詳細は関数内参照)
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' 認証データ有(カード認証有)の場合
                If Not (source.UserAuthData Is Nothing) Then
                    ' 認証データのコピー(詳細は関数内参照):共通
                    With .UserAuthData

                        ' Only card authentication data is copied, written into dest's existing
                        ' UserAuthData rather than a new one. For any other DeviceAuthMethod,
                        ' dest.UserAuthData is left unchanged.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData belongs to AuthUserSetting, but it is copied only here
                            ' under the CardAuth branch, because ConvertAuthUserSetting does not
                            ' copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If

                    End With

                End If

                ' 認証カウンター設定有(認証済ユーザー)の場合
                If Not (source.AuthCounter Is Nothing) Then
                    ' 認証カウンター設定の生成
                    .AuthCounter = New DestParameter.CAuthCounter()
                    ' A Nothing source counter leaves dest.AuthCounter as it was. Otherwise a new
                    ' counter replaces it, so stale lists from a reused item are not kept.
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intTypeCounterCount As Integer = 0
                        ' 総集計部数情報のコピー(詳細は関数内参照)
                        .TotalCounterList = New DestParameter.CTypeCounterCollection()
                        ' Each of the five lists is rebuilt from empty in source order, with one
                        ' converted entry per source entry. An empty source list runs the loop
                        ' zero times and gives an empty V63 list.
                        For intTypeCounterCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intTypeCounterCount), Nothing))
                        Next

                        ' Copy部数情報のコピー(詳細は関数内参照)
                        .CopyCounterList = New DestParameter.CTypeCounterCollection()
                        For intTypeCounterCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intTypeCounterCount), Nothing))
                        Next

                        ' Print部数情報のコピー(詳細は関数内参照)
                        .PrintCounterList = New DestParameter.CTypeCounterCollection()
                        For intTypeCounterCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intTypeCounterCount), Nothing))
                        Next

                        ' Scan/Fax部数情報のコピー(詳細は関数内参照)
                        .ScanFaxCounterList = New DestParameter.CTypeCounterCollection()
                        For intTypeCounterCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intTypeCounterCount), Nothing))
                        Next

                        ' 部数情報(Total)のコピー(詳細は関数内参照)
                        .TotalSizeCounterList = New DestParameter.CSizeCounterCollection()
                        For intTypeCounterCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' The size list uses ConvertSizeCounter, which carries SizeCode where
                            ' the other lists carry CounterType.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intTypeCounterCount), Nothing))
                        Next

                    End With

                End If

                ' 抑止レベルの設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This writes into the ReferLicence of the AuthUserSetting created above.
                    ' ConvertAuthUserSetting copies nothing into ReferLicence, so only these two
                    ' level values come from the source.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' 抑止グループの設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim intLicenseCount As Integer = 0
                    ' Twenty restriction groups are always added, numbered "1" to "20" as
                    ' strings, with default settings. The source groups are not copied.
                    For intLicenseCount = 1 To 20
                        ' The group list belongs to the AuthUserSetting created in this call, so
                        ' converting the same reused dest item again does not pile up extra
                        ' groups.
                        Dim oDestReferLicenceGroup As DestParameter.CUserReferLicenceGroup = New DestParameter.CUserReferLicenceGroup()
                        oDestReferLicenceGroup.ReferGroupNo = intLicenseCount.ToString()
                        .ReferGroupList.Add(oDestReferLicenceGroup)

                    Next

                End With

                ' 編集フラグの設定
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' カウンタークリア実行フラグの設定
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' 設定変換後データを確認
            Return dest

        End Function

        ''' <summary>
        ''' 認証ユーザー設定変換
        ''' </summary>
        '''<param name="source">認証ユーザー設定</param>
        '''<param name="dest">変換後データ格納変数（コレクション内格納設定時Nothing設定）</param>
        ''' <param name="oAppOption">アプリケーション機能オプション</param>
        ''' <returns>認証ユーザー設定変換後</returns>
        Public Shared Function ConvertAuthUserSetting(source As SrcParameter.CAuthUserSetting, ByRef dest As DestParameter.CAuthUserSetting,
                                                      oAppOption As CAppOption) As DestParameter.CAuthUserSetting

            ' Callers here pass Nothing and get a new V63 setting back. Because dest is ByRef, a
            ' caller's variable would also receive that new object. source is not checked, so a
            ' Nothing setting raises a NullReferenceException at the first member read.
            If dest Is Nothing Then
                dest = New DestParameter.CAuthUserSetting()
            End If

            With dest

                ' Fields are copied one to one. The nested TotalPrint, BwPrint, ColorPrint,
                ' ColorSend, FunctionLimit and BoxNumberLimit objects of dest are written into,
                ' not replaced.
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
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    ' Only the copy, print and print-send limits go through the option-aware
                    ' conversion. The scan and fax-send limits below are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV63forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV63forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV63forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both limit pairs, IsLimitOn with Limit and LimitOn with LimitValue, are
                    ' carried over unchanged.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 機能別部数情報変換
        ''' </summary>
        '''<param name="source">機能別部数情報</param>
        '''<param name="dest">変換後データ格納変数（コレクション内格納設定時Nothing設定）</param>
        ''' <returns>機能別部数情報</returns>
        Public Shared Function ConvertTypeCounter(source As SrcParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
            ' Uses the same create-or-reuse pattern as the other helpers. ConvertItem always
            ' passes Nothing, so each list entry gets its own object.
            If dest Is Nothing Then
                dest = New DestParameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 部数カウンタ決算情報(Total部数対象)変換
        ''' </summary>
        '''<param name="source">部数カウンタ決算情報(Total部数対象)</param>
        '''<param name="dest">変換後データ格納変数（コレクション内格納設定時Nothing設定）</param>
        ''' <returns>部数カウンタ決算情報(Total部数対象)</returns>
        Public Shared Function ConvertSizeCounter(source As SrcParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
            ' Copies the paper size code and its count. source is read without a check, so it must
            ' not be Nothing.
            If dest Is Nothing Then
                dest = New DestParameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
