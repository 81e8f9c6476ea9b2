' Converts v53 user authentication records into v401 user records, using the same create-or-move
' scheme as the track converter. CreateCollection builds new v401 entries. MoveCollection
' overwrites destination entries from intStartIndex onward, pairing them in order with edited
' source users. ConvertItem assembles each user from ConvertAuthUserSetting, the card data,
' counters from ConvertTypeCounter and ConvertSizeCounter, and refer-licence settings, then sets
' the flag through the imported GetEditFlag. oAppOption is passed through unchanged and read only
' in ConvertAuthUserSetting.
Option Strict On
Option Explicit On
Imports v53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports v401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV401.Common.CCommon

Namespace V53toV401.UserAuth
Public Class CUser
    ''' <summary>
    ''' CUserInfoCollection型に変換（オブジェクトを新規生成）
    ''' </summary>
    ''' <param name="sourceList">変換対象データ</param>
    ''' <param name="oAppOption">アプリケーション共通オプション情報</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v401.Device.UserAuth.CUserInfoCollection
        ' Produces one v401 entry per source user, in source order; a Nothing source item adds
        ' Nothing.
        Dim destList As New v401.Device.UserAuth.CUserInfoCollection

        For Each obj As v53.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(obj, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' CUserInfoCollection型に変換（適用済オブジェクトに書き込み）
    ''' </summary>
    ''' <param name="sourceList">変換対象データ</param>
    ''' <param name="destList">適用済オブジェクト</param>
    ''' <param name="intStartIndex">起動時にMFPからロードされた数</param>
    ''' <param name="oAppOption">アプリケーション共通オプション情報</param>
    ''' <returns>本メソッドより追加された数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v53.Device.UserAuth.CUserInfoCollection, ByRef destList As v401.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' Receives the destination indices of matching entries in ascending order. ReDim Preserve
        ' grows it by one per match, so intIndex ends as its length.
        Dim destIndexList() As Integer = Nothing
        Dim i As Integer
        Dim intIndex As Integer = 0
        Dim intEditedCount As Integer = 0
        With destList
            ' The scan runs only when at least one entry sits at or after intStartIndex.
            ' Otherwise nothing is written and 0 is returned.
            If intStartIndex < .Count Then
                ' Python版修正履歴No.4
                ' MFPから得た初期データを数を取得（Unregistedを除く）
                For i = intStartIndex To .Count - 1
                    ' Destination candidates are Modified or Deleted, while the source side also
                    ' accepts NotRegistered. Appended entries on either side are never paired
                    ' here, unlike in the track converter.
                    Select Case .Item(i).EditFlag
                        Case v401.Device.Common.CEnumDefine.EEditFlag.Modified, v401.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve destIndexList(intIndex)
                            destIndexList(intIndex) = i
                            intIndex += 1
                    End Select
                Next
                If intIndex > 0 Then ' MFPから得た初期データがある場合
                    For Each obj As v53.Device.UserAuth.CUserInfo In sourceList
                        ' EditFlagによる処理の振り分け
                        Select Case obj.EditFlag
                            Case v53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v53.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 v53.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                ' The n-th source flagged Updated, Deleted or Unregisted is
                                ' written into the n-th collected entry. Each such source has
                                ' exactly one target; once intIndex entries are filled, the
                                ' loop stops.
                                ' Sources with any other flag are skipped and use no slot.
                                If intEditedCount >= intIndex Then Exit For
                                ' Example: with intStartIndex = 3 and entries 3, 4 and 5 flagged
                                ' Modified, Registered and Deleted, the candidates are 3 and 5.
                                ' Source users flagged NotRegistered, Appended and Modified fill
                                ' entry 3 from the first and entry 5 from the third, and 2 is
                                ' returned. Entries are converted in place, so each one takes the
                                ' source's converted flag.
                                ConvertItem(obj, .Item(destIndexList(intEditedCount)), oAppOption)
                                intEditedCount += 1
                        End Select
                    Next
                End If
            End If
            ' The count is never more than the number of candidates, nor more than the number of
            ' source users with a matching flag.
            Return intEditedCount
        End With
    End Function

    ''' <summary>
    ''' CUserInfo型に変換
    ''' </summary>
    ''' <param name="source">変換対象データ</param>
    ''' <param name="dest">適用済オブジェクト（無ければNothing）</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As v53.Device.UserAuth.CUserInfo, ByVal dest As v401.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v401.Device.UserAuth.CUserInfo
        ' A Nothing source yields Nothing; otherwise dest, or a new CUserInfo, is filled and
        ' returned as the same object.
        If source Is Nothing Then Return Nothing

        ' 宛先オブジェクトのインスタンスが無ければ、作成する
        If dest Is Nothing Then dest = New v401.Device.UserAuth.CUserInfo

        With dest
            ' 変換
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' UserAuthData情報設定
            If Not source.UserAuthData Is Nothing Then
                ' Writes into the UserAuthData object dest already holds, so it must exist
                ' whenever the source has one. Only the "CardAuth" method is copied; any other
                ' method leaves dest's UserAuthData unchanged.
                With .UserAuthData
                    Select Case source.UserAuthData.DeviceAuthMethod
                        Case "CardAuth"
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' This must come after the AuthUserSetting assignment above, which
                            ' would otherwise replace the object holding the copied card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                    End Select
                End With
            End If

            ' AuthCounter情報設定
            If Not source.AuthCounter Is Nothing Then
                ' A missing source counter keeps dest's existing AuthCounter. A present one
                ' replaces it with new lists, rebuilt entry by entry, and all five source lists
                ' must be non-null.
                .AuthCounter = New v401.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim intIndex As Integer = 0
                    .TotalCounterList = New v401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                    Next
                    .CopyCounterList = New v401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                    Next
                    .PrintCounterList = New v401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                    Next
                    .ScanFaxCounterList = New v401.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                    Next
                    .TotalSizeCounterList = New v401.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                    Next
                End With
            End If

            ' ---- ReferLicence ----
            ' ReferLevelSetting
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' ReferGroupSetting
            Dim refer As v401.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Each call appends twenty new groups numbered "1" to "20" that carry only
                ' ReferGroupNo; no group data is read from the source, and ReferGroupList must
                ' already exist on the new setting.
                For LoopCount As Integer = 1 To 20
                    refer = New v401.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    refer.ReferGroupNo = LoopCount.ToString()
                    .ReferGroupList.Add(refer)
                Next
            End With
            ' ---- ReferLicence ----


            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ユーザー設定を変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v401.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v401.Device.UserAuth.Parameter.CAuthUserSetting
        ' Copies user identity, password and nested limit settings field by field, creating dest
        ' when Nothing is passed. source, its nested objects and dest's nested objects must all be
        ' non-null.
        If dest Is Nothing Then dest = New v401.Device.UserAuth.Parameter.CAuthUserSetting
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
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            With .FunctionLimit
                ' Of these eight copied flags, print, scan, print-send, copy and fax-send are
                ' recomputed below from the v53 strings. Only box, manual address input and
                ' scan-to-USB keep the copied values.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                With source.FunctionLimit
                    ' All five string settings map the same way. "All" gives True, "BlackOnly"
                    ' gives oAppOption.BulkFunctionConvertBluckOnlyIsTrue, and anything else,
                    ' including Nothing, gives False. For example, EnableCopy2 = "BlackOnly" with
                    ' that option False disables copying. oAppOption is read only when a setting
                    ' is "BlackOnly".
                    If .EnablePrint2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    If .EnablePrintSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                End With
                ' Colour send, colour print and black-and-white print are forced to True,
                ' overriding the values copied from source above. These lines name dest
                ' explicitly, so they set the top-level settings even though they sit inside the
                ' FunctionLimit block.
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True

            End With
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        ' The same object, new or passed in, is returned and is also what the caller's ByRef
        ' variable refers to.
        Return dest
    End Function


    ''' <summary>
    ''' Copies counter type and count, creating dest when Nothing is passed; it builds the v401
    ''' UserAuth counter type used by ConvertItem's five counter lists.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v401.Device.UserAuth.Parameter.CTypeCounter) As v401.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then dest = New v401.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function


    ''' <summary>
    ''' Copies size code and count in the same way, creating dest when Nothing is passed.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As v53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v401.Device.UserAuth.Parameter.CSizeCounter) As v401.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then dest = New v401.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class

End Namespace
