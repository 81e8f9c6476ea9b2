' Converts V53 user-authentication records into V422 records, either as a new collection or by
' overwriting chosen slots in an existing one. ConvertItem rebuilds each user's settings through
' ConvertAuthUserSetting and copies card authentication data only for card-authenticated users. It
' also rebuilds the usage counters through ConvertTypeCounter and ConvertSizeCounter and adds
' twenty fixed reference groups. The application option object is passed unchanged from the
' collection methods down to ConvertAuthUserSetting. ConvertAuthUserSetting turns the V53
' function-limit strings into V422 Booleans and sets every print and colour-send permission to
' True.
Imports DRADEVIO.bt.psa.v4

Namespace V53toV422.UserAuth
''' <summary>
''' ユーザー認証情報処理クラス
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' ユーザー認証情報一覧 Device層 → BT層変換
    ''' </summary>
    ''' <param name="sourceList">CopiedUserInfoCollection[Device]</param>
    ''' <param name="oAppOption">アプリケーション設定情報</param>
    ''' <returns>ユーザー認証情報コレクション[BT]</returns>
    ''' <remarks>ユーザー認証情報一覧を変換するメソッド(Device層 → BT層)</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.UserAuth.CUserInfoCollection
        ' Every source record is converted with no filtering into a new V422 object, because
        ' ConvertItem receives Nothing as dest. An empty sourceList yields an empty collection.
        Dim destList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

        For Each sourceItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' ユーザー認証情報一覧 BT層 → Device層
    ''' </summary>
    ''' <param name="sourceList">ユーザー認証情報コレクション[BT]</param>
    ''' <param name="destList">CopiedUserInfoCollection[Device]</param>
    ''' <param name="intStartIndex">インデックス開始位置</param>
    ''' <param name="oAppOption">アプリケーション設定情報</param>
    ''' <returns>処理した件数</returns>
    ''' <remarks>ユーザー認証情報一覧を変換するメソッド(BT層  → Device層)</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' Slots here are destination records flagged Appended or Modified, a different set from
        ' the track and address converters. intNewCount counts the slots, and intCount counts the
        ' slots filled and is the value returned.
        Dim i As Integer
        Dim intNewCount As Integer
        Dim intNewIndex() As Integer = Nothing
        Dim intCount As Integer
        intNewCount = 0
        intCount = 0

        With destList
            ' Nothing is written and 0 is returned unless intStartIndex is at most the last index
            ' of destList. For example, with 5 items a start index of 5 or more does no work, and
            ' an empty list never does.
            If intStartIndex < .Count Then
                'EditFlag の変更があったインデックスを調べる
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one per slot, keeping the indexes
                            ' in ascending order so the slots are filled front to back.
                            ReDim Preserve intNewIndex(intNewCount)
                            intNewIndex(intNewCount) = i
                            intNewCount += 1
                    End Select
                Next

                ' Pairing is by position. The nth source item flagged Add, NoEdit or Modify is
                ' written into the nth destination slot found above, and source items with any
                ' other flag are skipped. Once every slot is filled, the loop stops and the
                ' remaining qualifying items are not moved.
                If intNewCount > 0 Then
                    '変更(Modify, Add)があったインデックスに従って、後ろに追加していく
                    For Each sItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                        Select Case sItem.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intCount >= intNewCount Then Exit For
                                ' Converts into the existing slot object in place. Its
                                ' AuthUserSetting is replaced, its AuthCounter is replaced when
                                ' the source has counters, and its UserAuthData is updated field
                                ' by field.
                                ConvertItem(sItem, .Item(intNewIndex(intCount)), oAppOption)

                                intCount += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Example: slots 0 and 2 with three qualifying source records fill slot 0 from the first
        ' and slot 2 from the second, stop at the third, and return 2.
        Return intCount
    End Function

    ''' <summary>
    ''' ユーザー認証情報データ Device層 → BT層変換
    ''' </summary>
    ''' <param name="source">CopiedUserInfo[Device]</param>
    ''' <param name="dest">ユーザー認証情報[BT]</param>
    ''' <param name="oAppOption">アプリケーション設定情報</param>
    ''' <returns>ユーザー認証情報[BT]</returns>
    ''' <remarks>ユーザー認証情報データを変換するメソッド(Device層 → BT層)</remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV422.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.UserAuth.CUserInfo
        ' Returns Nothing for a Nothing source. Otherwise dest is created when Nothing and then
        ' filled in. Because dest is ByVal here, a new object reaches the caller only through the
        ' return value, so a caller passing Nothing must use the result.
        Dim i As Integer
        Dim k As Integer
        Dim sourceItem As DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
        Dim destItem As DataObjectV422.Device.UserAuth.CUserInfo
        Dim userAuthData As DataObjectV422.Device.UserAuth.Parameter.CUserAuthData
        Dim authCounter As DataObjectV422.Device.UserAuth.Parameter.CAuthCounter

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.CUserInfo
        End If

        ' destItem is just another name for dest, so writes through either one reach the same
        ' object.
        destItem = dest

        With destItem
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not (source.UserAuthData Is Nothing) Then

                ' UserAuthData is not recreated: the fields are written into the object dest
                ' already holds, so this relies on dest providing one. Only card-authenticated
                ' users ("CardAuth") get their method, number, data, size and card type copied.
                ' For any other method, dest's UserAuthData keeps what it had.
                userAuthData = destItem.UserAuthData

                If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    userAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    userAuthData.AuthNo = source.UserAuthData.AuthNo
                    userAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                    userAuthData.AuthData = source.UserAuthData.AuthData
                    userAuthData.CardType = source.UserAuthData.CardType

                    'カード認証(CardAuth)の場合はAuthUserSetting.CardAuthData
                    ' に内部用認証情報が格納される
                    dest.AuthUserSetting.CardAuthData = _
                                                source.AuthUserSetting.CardAuthData
                End If
                userAuthData = Nothing

            End If

            If Not (source.AuthCounter Is Nothing) Then
                ' A new AuthCounter replaces any existing one, and its five lists are rebuilt
                ' element by element in source order. When the source has no counters, dest keeps
                ' its previous AuthCounter.
                destItem.AuthCounter = New DataObjectV422.Device.UserAuth.Parameter.CAuthCounter

                authCounter = destItem.AuthCounter
                authCounter.AuthNo = source.AuthCounter.AuthNo
                authCounter.UserType = source.AuthCounter.UserType

                i = 0
                'TotalCounterList
                authCounter.TotalCounterList = _
                    New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    authCounter.TotalCounterList.Add(ConvertTypeCounter _
                            (source.AuthCounter.TotalCounterList.Item(i), Nothing))
                Next

                'CopyCounterList
                authCounter.CopyCounterList = _
                    New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    authCounter.CopyCounterList.Add(ConvertTypeCounter _
                        (source.AuthCounter.CopyCounterList.Item(i), Nothing))
                Next

                'PrintCounterList
                authCounter.PrintCounterList = _
                        New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    authCounter.PrintCounterList.Add(ConvertTypeCounter _
                        (source.AuthCounter.PrintCounterList.Item(i), Nothing))
                Next

                'ScanFaxCounterList
                authCounter.ScanFaxCounterList = _
                        New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    authCounter.ScanFaxCounterList.Add _
                        (ConvertTypeCounter _
                            (source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                Next

                'TotalSizeCounterList
                authCounter.TotalSizeCounterList = _
                        New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    authCounter.TotalSizeCounterList.Add _
                        (ConvertSizeCounter _
                            (source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                Next
                authCounter = Nothing
            End If

            '参照権限の参照レベル(参照する/参照しない)
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The reference level is written into the AuthUserSetting just built by
                ' ConvertAuthUserSetting, which does not copy ReferLicence itself.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '参照権限の参照するグループ
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                'ReferGroupList 
                'ユーザー情報上で1~20までのライセンスID、グループIDは存在する
                'ユーザー情報では1~IM250(50)までの参照グループが定義されているので、
                'それ以外(IM250以降のグループ)は0として登録する(IM470との差異)
                For k = 1 To 20
                    ' Reference groups are not taken from the source. Exactly twenty entries
                    ' numbered "1" to "20" are appended to the list of the freshly created
                    ' AuthUserSetting, whatever groups the source user had.
                    sourceItem = New DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    sourceItem.ReferGroupNo = k.ToString
                    .ReferGroupList.Add(sourceItem)
                Next
            End With

            ' EditFlag is mapped through GetEditFlag because the V53 and V422 enums are distinct
            ' types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ユーザー認証情報データ Device層 → BT層変換[内部使用]
    ''' </summary>
    ''' <param name="source">CopiedUserInfo[Device]</param>
    ''' <param name="dest">ユーザー認証情報[BT]</param>
    ''' <param name="oAppOption">アプリケーション設定情報</param>
    ''' <returns>ユーザー認証情報[BT]</returns>
    ''' <remarks>ユーザー認証情報データを変換するメソッド(Device層 → BT層)</remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
        'ユーザー認証情報[BT]
        If dest Is Nothing Then
            ' Because dest is ByRef, a newly created setting also replaces the caller's Nothing
            ' argument. Identity and limit fields are copied directly, and then the FunctionLimit
            ' Booleans and the print and colour-send flags are overridden below.
            dest = New DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
        End If
        Dim retItem As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting = dest

        ' 認証情報
        With retItem
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName

            'IconID
            .IconID = source.IconID

            'Account stop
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

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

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
                With source.FunctionLimit
                    ' Each Is* flag copied above is overwritten from its V53 string counterpart.
                    ' Only "Off" gives False; anything else, including Nothing (compared as an
                    ' empty string), gives True. Example: EnablePrint2 "Off" and EnableCopy2 "All"
                    ' give IsEnablePrint False and IsEnableCopy True. Flags without a string
                    ' counterpart, such as IsEnableBox, keep their copied values.
                    If .EnablePrint2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
                    End If

                    If .EnablePrintSend2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = True
                    End If

                    If .EnableCopy2 = "Off" Then
                        dest.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.FunctionLimit.IsEnableCopy = True
                    End If

                    If .EnableScan2 = "Off" Then
                        dest.FunctionLimit.IsEnableScan = False
                    Else
                        dest.FunctionLimit.IsEnableScan = True
                    End If

                    If .EnableFaxSend2 = "Off" Then
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                    End If
                End With

                'Enable Color Send By Default
                dest.ColorSend.IsSend = True
                ' These overwrite the IsPrint and IsSend values copied from the source above.
                ' Every converted user therefore ends with colour send, colour print and
                ' black-and-white print enabled, whatever the source said.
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

        Return dest
    End Function

    ''' <summary>
    ''' 機能課金カウンタ情報 Device層 → BT層変換
    ''' </summary>
    ''' <param name="source">CTypeCounter[Device]</param>
    ''' <param name="dest">機能課金カウンタ情報[BT]</param>
    ''' <returns>機能課金カウンタ情報[BT]</returns>
    ''' <remarks>機能課金カウンタ情報を変換するメソッド(Device層 → BT層)</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        ' dest is ByRef, so a counter created here also replaces the caller's Nothing. Only
        ' CounterType and Count are copied.
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' サイズ集計カウンタ情報 Device層 → BT層変換
    ''' </summary>
    ''' <param name="source">CSizeCounter[Device]</param>
    ''' <param name="dest">CSizeCounter[BT]</param>
    ''' <returns>CSizeCounter[BT]</returns>
    ''' <remarks>サイズ集計カウンタ情報を変換するメソッド(Device層 → BT層)</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same pattern as ConvertTypeCounter, copying SizeCode and Count into dest,
        ' which is created when Nothing.
        If dest Is Nothing Then
            dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
End Class
End Namespace
