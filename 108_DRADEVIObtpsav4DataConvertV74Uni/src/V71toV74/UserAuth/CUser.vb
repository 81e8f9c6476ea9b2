' Converts user authentication records from the V71 data objects into their V74 counterparts.
' CreateCollection builds a fresh V74 collection, while MoveCollection writes conversions into
' existing destination entries. Both hand each record to ConvertItem. ConvertItem passes the
' settings block to ConvertAuthUserSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag only changes how the function limits are mapped.
' oAppOption is passed down through every call, but none of these methods reads it.
Imports DRADEVIO.bt.lib.v3
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CEnumDefineV71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports CEnumDefineV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports CCommonV74 = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V71toV74.Common.CCommon


Namespace V71toV74.UserAuth

    '-------------------------
    ' CUserクラス
    '-------------------------
    ''' <summary>
    ''' CUserクラス
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                    ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                         ByVal oAppOption As CAppOption, _
                         ByVal IsMonochrome As Boolean) _
                             As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            ' The result is always a new collection, so the caller's V74 data is never touched
            ' here. An empty source list yields an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            ' Each source gets one destination entry, and the order is kept. Passing Nothing as
            ' dest makes ConvertItem allocate a new V74 object for every item.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                ' ConvertItem returns Nothing for a Nothing source, and that Nothing is added as
                ' it is, so the destination count always equals the source count.
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next

            ' The returned collection can be empty, but it is never Nothing.
            Return destList
        End Function

        ''' <summary>
        ''' コレクション移送
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex">移送開始カウント</param>
        ''' <returns>移送数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer

            'フラグ:key
            Dim keys() As Integer = Nothing
            ' keyCount is both the number of destination slots collected and the next free index
            ' in keys.
            Dim keyCount As Integer = 0
            ' moveCount counts the conversions written and is the return value, so it never
            ' exceeds keyCount.
            Dim moveCount As Integer = 0

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                'フラグ:keyのソース指定(フラグ=keyのカウント)
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only slots from intStartIndex onward are scanned. Slots before it stay as
                    ' they are, even if they are flagged modified or deleted.
                    Select Case destList(i).EditFlag
                        Case CEnumDefineV74.EEditFlag.Modified, CEnumDefineV74.EEditFlag.Deleted
                            ' keys grows by one element for each hit, so after the loop it holds
                            ' exactly keyCount destination indices in ascending order.
                            ReDim Preserve keys(keyCount)
                            keys(keyCount) = i
                            keyCount += 1
                    End Select
                Next

                '対象が存在する場合移送を行う。
                If keyCount > 0 Then
                    '編集対象のユーザグループを移送
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            Case CEnumDefineV71.EEditFlag.Registered, _
                                 CEnumDefineV71.EEditFlag.Appended, _
                                 CEnumDefineV71.EEditFlag.Registered
                                ' Each source flagged none, add or all overwrites the next
                                ' collected slot in order. Example: slots 2 and 4 are flagged
                                ' edit/delete and two sources are flagged add, so the sources go
                                ' into destList(2) and destList(4) and 2 is returned. Qualifying
                                ' items beyond the last slot are not converted.
                                If moveCount >= keyCount Then Exit For
                                ' The existing V74 object at the collected index is passed in, so
                                ' ConvertItem fills it in place instead of replacing it in the
                                ' list. Its EditFlag is then overwritten from the source record.
                                ConvertItem(source, destList(keys(moveCount)), oAppOption, IsMonochrome)
                                moveCount += 1
                        End Select
                    Next
                End If
            End If

            ' Zero means nothing was written, either because no slot qualified or because no
            ' source qualified.
            Return moveCount
        End Function

        ''' <summary>
        ''' アイテム変換
        ''' </summary>
        ''' <param name="source">変換元パラメータ</param>
        ''' <param name="dest">変換先パラメータ</param>
        ''' <returns>変換先パラメータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo, _
                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, _
                                 ByVal oAppOption As CAppOption, _
                                 ByVal IsMonochrome As Boolean) _
                            As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

            ' A Nothing source stops the conversion at once and leaves dest unchanged.
            If source Is Nothing Then Return Nothing
            ' With a Nothing dest, which is how CreateCollection always calls this method, a new
            ' V74 user is created and returned.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

            ' ConvertAuthUserSetting is given Nothing, so AuthUserSetting is always replaced by a
            ' new object, even when dest was supplied by MoveCollection.
            With dest

                '-------------------------
                ' 認証ユーザ設定
                '-------------------------
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                '-------------------------
                ' 認証ユーザデータ
                '-------------------------
                If Not source.UserAuthData Is Nothing Then
                    ' The source's authentication data is copied only when its device method is
                    ' the "CardAuth" string. For any other method, the destination's UserAuthData
                    ' is left as it was.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                            ' These fields are assigned straight from the source without
                            ' conversion.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' This must run after AuthUserSetting has been replaced above;
                            ' otherwise the card data would land on the object that is about to be
                            ' thrown away.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '-------------------------
                ' 認証カウンタ設定
                '-------------------------
                If Not source.AuthCounter Is Nothing Then

                    ' The counter block is always rebuilt from scratch, so old destination
                    ' counters are never merged with source counters. If the source has no counter
                    ' block, the destination's existing one is kept.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter

                    Dim destCounter As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    destCounter = .AuthCounter

                    ''-------------------------
                    '' 共通設定
                    ''-------------------------
                    With destCounter
                        ' AuthNo and UserType are copied separately into the counter block, apart
                        ' from the same fields in AuthUserSetting.
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' One loop variable is reused for all five counter lists. Each loop resets
                        ' it, so the lists do not affect each other.
                        Dim i As Integer = 0

                        '-------------------------
                        ' 総合計枚数
                        '-------------------------
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is copied element by element, keeping its order and
                        ' length. An empty source list gives an empty new collection, but a
                        ' Nothing source list would raise an exception here.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        '-------------------------
                        ' コピー枚数
                        '-------------------------
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' The copy-counter list is converted the same way as the total list, into
                        ' its own new collection.
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '-------------------------
                        ' プリンタ枚数
                        '-------------------------
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Print counters are converted the same way as the other counter lists.
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '-------------------------
                        ' スキャン/FAX枚数
                        '-------------------------
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Scan and fax counters share one list and are converted the same way.
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '-------------------------
                        ' 総合計用紙サイズ
                        '-------------------------
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use ConvertSizeCounter, which copies a size code instead
                        ' of a counter type.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                '-------------------------
                '&H40ユーザ関連機能(閲覧ライセンス)(FW7間非対応)
                '-------------------------
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These values go into the AuthUserSetting that was just created, so they must
                    ' be set after the replacement above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' objGroup is reused for each iteration, but a new group object is created every
                ' time, so the list never holds the same reference twice.
                Dim objGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup = Nothing
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Exactly twenty groups are appended, numbered "1" through "20" as strings. No
                    ' source group data is read; only the numbers are set.
                    For i As Integer = 1 To 20
                        objGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        objGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(objGroup)
                    Next
                End With

                ' The V71 edit flag is mapped to the V74 enumeration by the shared helper. This
                ' happens after the content is converted, so in MoveCollection the slot's old flag
                ' is replaced here.
                .EditFlag = CCommonV74.GetEditFlag(source.EditFlag)
                ' The counter-clear request is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' This is the same instance that was passed in when dest was supplied, or the new one
            ' otherwise.
            Return dest

        End Function

        '-------------------------
        ' 認証ユーザー設定
        '-------------------------
        ''' <summary>
        ''' 認証ユーザー設定
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                           ByVal oAppOption As CAppOption, _
                                                           ByVal IsMonochrome As Boolean) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            ' The ByRef dest is assigned here, so a caller that passes a variable gets the new
            ' object back through it as well.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                ' Identity, account and password fields are copied one to one. OverWritePassword
                ' is copied next to Password without being checked.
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

                '-------------------------
                ' &H28 印刷枚数制限(TOTAL)
                '-------------------------
                With .TotalPrint
                    ' Nested blocks such as TotalPrint are expected to exist already on the
                    ' destination object; only their fields are assigned.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '-------------------------
                'Add 2010/03/07 インターフェース修正 -S
                '-------------------------
                ' モノクロプリント許可
                '-------------------------
                With .BwPrint
                    ' Monochrome print permission and its limit are copied whether or not the
                    ' device is monochrome.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '-------------------------
                'Add 2010/03/07 インターフェース修正 -S
                '-------------------------
                ' カラープリント許可
                '-------------------------
                With .ColorPrint
                    ' Color print permission is copied unchanged even when IsMonochrome is True.
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '-------------------------
                ' &H018 カラー送信許可
                '-------------------------
                With .ColorSend
                    ' Only IsSend is copied for color sending.
                    .IsSend = source.ColorSend.IsSend
                End With

                '-------------------------
                ' &H029 機能別制限
                '-------------------------
                With .FunctionLimit
                    ' The boolean per-function switches are copied directly, with no dependence on
                    ' IsMonochrome.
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
                    '----------------------MODIF 2012.03.21---Start-----------
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' Web browser, upload and download permissions are copied the same way as the
                    ' other switches.
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '----------------------MODIF 2012.03.21---End-------------

                    'モノクロ機種では新制限をカラー/モノクロ区別しない
                    If IsMonochrome = False Then
                        ' On a color device, the three new color-aware limits are kept as they
                        ' are.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'モノクロ機種の場合BlackOnlyはAllにしておく
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' On a monochrome device, a "BlackOnly" copy limit becomes "All". For
                            ' example, "BlackOnly" gives "All", while any other value, such as a
                            ' value already equal to "All", passes through unchanged.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            ' The print limit follows the same monochrome rule as copy.
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            ' The print-send limit follows the same monochrome rule.
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    'EnableScan2とEnableFaxSend2は、常にフルカラー
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' Scan and fax-send limits are copied unchanged for both device kinds.
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                '-------------------------
                ' &H05D ユーザーボックス利用制限
                '-------------------------
                .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                ' All four box-limit fields are copied. The boolean and numeric pair and the
                ' LimitOn and LimitValue pair are each taken from the source without being checked
                ' against each other.
                .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit
                .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue

            End With

            ' This is the same object that was stored in the ByRef dest.
            Return dest

        End Function

        ''' <summary>
        ''' TypeCounter
        ''' </summary>
        ''' <param name="source">変換元パラメータ</param>
        ''' <param name="dest">変換先パラメータ</param>
        ''' <returns>変換先パラメータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
                           As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            ' A Nothing dest is replaced with a new counter, as happens in every call from
            ' ConvertItem. The source must not be Nothing, because its fields are read without a
            ' check.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' Only the counter type and count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' SizeCounter変換
        ''' </summary>
        ''' <param name="source">変換元パラメータ</param>
        ''' <param name="dest">変換先パラメータ</param>
        ''' <returns>変換先パラメータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
                            As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            ' A Nothing dest is replaced the same way as in ConvertTypeCounter, and the source
            ' must likewise be non-null.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            With dest
                ' Only the size code and its count are carried over.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With


            ' This is the same instance that the ByRef dest now refers to.
            Return dest

        End Function

    End Class



End Namespace
