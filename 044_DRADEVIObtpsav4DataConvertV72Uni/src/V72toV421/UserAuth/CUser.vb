' Converts user authentication data from the V72 data objects into the matching V421 objects.
' CreateCollection builds a new destination list with one new item for each source item.
' MoveCollection instead writes source items into chosen existing items of a destination list, in
' place. Both routes go through ConvertItem, which builds a new auth user setting with
' ConvertAuthUserSetting and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. All members are Shared and keep no state between calls.
Option Explicit On
Option Strict On

Namespace V72toV421.UserAuth
    ''' --------------------------------------------------------------------------------------
    ''' <summary>
    ''' UserAuth.UserInfoコンバートクラス
    ''' </summary>
    ''' --------------------------------------------------------------------------------------
    Public Class CUser

#Region "メソッド"
        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' CUserInfoCollection境界セット
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>境界</returns>
        ''' <remarks>date:2014/03/07</remarks>
        ''' ----------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfoCollection
            '境界作成
            Dim destList As New DataObjectV421.Device.UserAuth.CUserInfoCollection

            '要素の数だけ繰り返し
            For Each key As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem construct a new item for each entry,
                ' so the list keeps the source order. A Nothing source entry makes ConvertItem
                ' return Nothing, and that result is what gets added.
                destList.Add(ConvertItem(key, Nothing, oAppOption))
            Next

            '変換先リストを返す
            Return destList
        End Function

        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' CUserInfoCollection移送
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">新規作成時の開始インデックス</param>
        ''' <returns>移送件数</returns>
        ''' <remarks>date:2014/03/07</remarks>
        ''' ----------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Holds the destination positions that may be overwritten. It stays Nothing until the
            ' first matching slot is found, and it is only read once intIndexCount is above zero.
            Dim intIndex As Integer() = Nothing
            Dim intIndexCount As Integer = 0
            ' Counts the items written so far. It is also the position in intIndex of the next
            ' slot to fill, and it becomes the return value.
            Dim intSrcNum As Integer = 0
            Dim j As Integer


            ' Work is done only when intStartIndex is at most the last index of destList. Otherwise
            ' nothing is written and 0 is returned.
            If intStartIndex < destList.Count Then

                'Src数取り直し
                For j = intStartIndex To destList.Count - 1
                    ' Only slots flagged Appended or Modified become candidates. For example, with
                    ' intStartIndex 2, six items, and flags at positions 2 to 5 of Appended,
                    ' other, other, Modified, intIndex ends as {2, 5}.
                    Select Case destList(j).EditFlag
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve to upper bound intIndexCount grows the array by one
                            ' element and keeps the positions already stored, so the next line can
                            ' write into the new last element.
                            ReDim Preserve intIndex(intIndexCount)
                            intIndex(intIndexCount) = j
                            intIndexCount = intIndexCount + 1
                    End Select
                Next

                ' When no slot from intStartIndex onward is Appended or Modified, no source entry
                ' is looked at and 0 is returned.
                If intIndexCount > 0 Then
                    ' Each eAdd, eReplace or eNone source entry takes the next collected slot in
                    ' order, and eDelete entries take none. For example, with slots at 3 and 5,
                    ' the source [eAdd, eDelete, eNone] writes into dest(3) and dest(5) and
                    ' returns 2. Once every slot is filled, the remaining such entries are not
                    ' moved.
                    For Each key As DataObjectV72.Device.UserAuth.CUserInfo In sourceList

                        'Destに積む
                        Select Case key.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Testing before the write keeps intSrcNum inside the bounds of
                                ' intIndex.
                                If intSrcNum >= intIndexCount Then Exit For
                                ' The existing destination item is passed in and filled in place,
                                ' so the return value is not needed. The item keeps its place in
                                ' the list, but its AuthUserSetting is replaced, its AuthCounter
                                ' is replaced when the source has one, and its EditFlag is
                                ' overwritten from the source.
                                ConvertItem(key, destList(intIndex(intSrcNum)), oAppOption)
                                intSrcNum = intSrcNum + 1

                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    Next
                End If

            End If

            ' The result is never more than intIndexCount.
            Return intSrcNum
        End Function

        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' UserInfo要素セット
        ''' </summary>
        ''' <param name="source">変換元要素</param>
        ''' <param name="dest">変換先要素</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>設定区分</returns>
        ''' <remarks>date:2014/03/07</remarks>
        ''' ----------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV421.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.CUserInfo

            '入力チェック：source
            If source Is Nothing Then
                ' Returns Nothing and leaves a supplied dest untouched.
                ConvertItem = Nothing
                Exit Function
            End If

            '入力チェック：dest
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.CUserInfo

            'コピー開始
            With dest
                ' AuthUserSetting is replaced by a new object rather than filled in place, so
                ' every later write under .AuthUserSetting lands on this new object.
                ' source.AuthUserSetting must not be Nothing, because ConvertAuthUserSetting reads
                ' its members without a check.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only the "CardAuth" method is carried across. For any other method,
                        ' dest.UserAuthData keeps whatever values it already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not set CardAuthData, so it reaches the
                            ' new setting only here and only for card auth. This must come after
                            ' the assignment at the top of the With block, or the replacement
                            ' there would discard it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is built on every call. When source.AuthCounter is
                    ' Nothing, dest keeps its own AuthCounter unchanged.
                    .AuthCounter = New DataObjectV421.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0

                        'トータルカウンタリスト
                        .TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt with newly created counters. An empty source list
                        ' gives an empty destination list, because a loop from 0 to -1 runs no
                        ' iterations. None of the five source lists may be Nothing, since Count is
                        ' read on each one.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'コピー出力カウンタリスト
                        .CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'プリント出力カウンタリスト
                        .PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'スキャン原稿スキャンカウンタリスト
                        .ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'トータルサイズカウンタリスト
                        .TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Only this list holds size counters, so it uses ConvertSizeCounter.
                            ' The other four lists use ConvertTypeCounter.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                '代行ログイン設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not copy ReferLicence, so the level settings are
                    ' carried across here.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'グループ代行ログイン
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The group entries are not taken from the source. Twenty entries numbered "1"
                    ' to "20" are appended on each call, with their other members left at their
                    ' defaults. Because AuthUserSetting was replaced at the start of the With
                    ' block, they go onto the new setting object.
                    For i As Integer = 1 To 20
                        Dim oGroupSetting As New DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oGroupSetting.ReferGroupNo = CStr(i)
                        .ReferGroupList.Add(oGroupSetting)
                    Next
                End With

                '編集区分 
                .EditFlag = DataConvertV72.UnityToUnity.V72toV421.Common.CCommon.GetEditFlag(source.EditFlag)

                'カウンタをクリアを実行
                .IsExecuteCounterClear = source.IsExecuteCounterClear


            End With

            'コピー終了
            ConvertItem = dest
        End Function

        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' AuthUserSetting要素セット
        ''' </summary>
        ''' <param name="source">変更元データ</param>
        ''' <param name="dest">変更先データ</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>設定区分</returns>
        ''' <remarks>date:2014/03/13</remarks>
        ''' ----------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            '入力チェック
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting

            'コピー開始
            With dest
                ' source is not checked for Nothing, so callers must supply it.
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

                ' Nested objects on dest are expected to exist already and are written in place,
                ' not replaced.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' This IsPrint value is overwritten with True further down. The same happens
                    ' to ColorPrint.IsPrint and ColorSend.IsSend.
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
                    ' Five of these copies are overwritten just below by the string-based
                    ' settings: Print, Scan, PrintSend, Copy and FaxSend.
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

                    Dim oFunctionLimit As DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit
                    ' Only the exact value "Off" gives False, and any other value gives True. So
                    ' the boolean copied above for these five functions never survives. For
                    ' example, an EnablePrint2 of "On" with IsEnablePrint False yields True.
                    If oFunctionLimit.EnablePrint2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
                    End If
                    If oFunctionLimit.EnablePrintSend2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = True
                    End If
                    If oFunctionLimit.EnableCopy2 = "Off" Then
                        dest.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.FunctionLimit.IsEnableCopy = True
                    End If
                    If oFunctionLimit.EnableScan2 = "Off" Then
                        dest.FunctionLimit.IsEnableScan = False
                    Else
                        dest.FunctionLimit.IsEnableScan = True
                    End If
                    If oFunctionLimit.EnableFaxSend2 = "Off" Then
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                    End If

                    ' These three flags are forced to True whatever the source held.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With

                'ボックス作成数制限関連
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                    ' independently, with no check that they agree.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            'コピー終了
            ConvertAuthUserSetting = dest
        End Function

        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' TypeCounter要素セット
        ''' </summary>
        ''' <param name="source">変換元要素</param>
        ''' <param name="dest">変換先要素</param>
        ''' <returns>設定区分</returns>
        ''' <remarks>date:2014/03/25</remarks>
        ''' ----------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            '入力チェック：dest
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            'コピー開始
            With dest
                ' source is not checked for Nothing. dest is ByRef, so a caller's Nothing variable
                ' receives the new instance. The calls in this class pass a Nothing literal and
                ' use only the return value.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            'コピー終了
            ConvertTypeCounter = dest
        End Function
        ''' ----------------------------------------------------------------------------------
        ''' <summary>
        ''' SizeCounter要素セット
        ''' </summary>
        ''' <param name="source">変換元要素</param>
        ''' <param name="dest">変換先要素</param>
        ''' <returns>設定区分</returns>
        ''' <remarks></remarks>
        ''' ----------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            '入力チェック：destのクリア
            If dest Is Nothing Then dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

            'コピー開始
            With dest
                ' Follows the same pattern as ConvertTypeCounter: source must not be Nothing, and
                ' a Nothing dest is replaced by a new counter that is also returned.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            'コピー終了
            ConvertSizeCounter = dest
        End Function
#End Region


    End Class
End Namespace
