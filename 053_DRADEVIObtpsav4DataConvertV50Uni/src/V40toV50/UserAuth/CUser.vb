' Converts user-authentication records from the V40 data objects into the V50 data objects.
' CreateCollection builds a new V50 collection by running every source entry through ConvertItem.
' MoveCollection instead writes converted entries into existing V50 entries that are flagged as
' appended or modified. ConvertItem hands the user settings to ConvertAuthUserSetting and each
' counter to ConvertTypeCounter or ConvertSizeCounter, and it fills in values the V40 model lacks,
' such as the numbered refer groups and the colour-mode settings picked from the app option. All
' members are Shared and keep no state between calls.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V40toV50.UserAuth
''' <summary>
''' Holds only Shared functions, so callers use it without creating an instance.
''' </summary>
Public Class CUser

    ' *****************************************************************************************************
    ' メソッド名        CreateCollection()
    ' 機能              コレクションを生成する
    ' 返り値            コレクション
    ' *****************************************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As V40.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V50.Device.UserAuth.CUserInfoCollection
        Dim RtnList As New V50.Device.UserAuth.CUserInfoCollection

        ' Entries are converted in source order, so the result keeps the same order and count as
        ' sourceList.
        For Each originalUserInfo As V40.Device.UserAuth.CUserInfo In sourceList
            ' ConvertItem gets Nothing as dest, so every entry becomes a fresh V50 object; a
            ' Nothing source entry is added as Nothing, because ConvertItem returns Nothing for
            ' it.
            RtnList.Add(ConvertItem(originalUserInfo, Nothing, oAppOption))
        Next

        Return RtnList
    End Function


    ' *****************************************************************************************************
    ' メソッド名        MoveCollection()
    ' 機能              コレクション情報をコピーする
    ' 返り値            コピーした件数
    ' *****************************************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As V40.Device.UserAuth.CUserInfoCollection, ByRef destList As V50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim i As Integer
        Dim intCurrentIndex As Integer
        ' intWk collects the destination indices that may be overwritten. It starts as Nothing and
        ' grows by one slot per match through ReDim Preserve, and intCurrentIndex holds how many
        ' indices it contains.
        Dim intWk() As Integer = Nothing
        intCurrentIndex = 0

        Dim intCount As Integer = 0

        With destList
            ' Nothing is copied, and 0 is returned, unless at least one entry remains from
            ' intStartIndex on. For example, with Count 5, intStartIndex 4 proceeds but 5 does
            ' not.
            If intStartIndex <= .Count - 1 Then
                ' Only destination entries flagged Appended or Modified become targets; entries
                ' with any other flag are skipped and keep their contents.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case V50.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intWk(intCurrentIndex)
                            intWk(intCurrentIndex) = i
                            intCurrentIndex = intCurrentIndex + 1
                        Case V50.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intWk(intCurrentIndex)
                            intWk(intCurrentIndex) = i
                            intCurrentIndex = intCurrentIndex + 1
                    End Select
                Next i

                ' When no destination entry from intStartIndex on is appended or modified, the
                ' source is not read at all and 0 is returned.
                If intCurrentIndex > 0 Then

                    ' Flagged source entries are paired with flagged destination slots by
                    ' position. For example, with destination flags Registered, Appended, Deleted,
                    ' Modified at indices 2 to 5 and intStartIndex 2, intWk is {3, 5}; source
                    ' entries Modified, Registered, Appended, Appended then go to slots 3 and 5,
                    ' and the last one stops the loop.
                    For Each originalUserInfo As V40.Device.UserAuth.CUserInfo In sourceList
                        Select Case originalUserInfo.EditFlag
                            Case V40.Device.Common.CEnumDefine.EEditFlag.Appended, V40.Device.Common.CEnumDefine.EEditFlag.Appended, V40.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 追加・更新
                                If intCount >= intCurrentIndex Then Exit For
                                ' ConvertItem writes into the object already held in the list, so
                                ' its return value is not needed and the list slot keeps the same
                                ' object.
                                ConvertItem(originalUserInfo, .Item(intWk(intCount)), oAppOption)
                                intCount = intCount + 1
                            ' Deleted and Registered source entries use no destination slot, so
                            ' they do not shift the pairing of later entries.
                            Case V40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' 削除では何も無し
                            Case V40.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' 未更新時は何もしない
                        End Select
                    Next
                End If
            End If
        End With
        ' The count is the number of destination entries actually overwritten, which is never more
        ' than the number of flagged destination slots.
        Return intCount
    End Function

    ' *****************************************************************************************************
    ' メソッド名        ConvertItem()
    ' 機能              データをコピーする
    ' 返り値            変換後データ
    ' *****************************************************************************************************
    Public Shared Function ConvertItem(ByVal source As V40.Device.UserAuth.CUserInfo, ByVal dest As V50.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V50.Device.UserAuth.CUserInfo
        ' A missing source yields Nothing rather than an empty V50 object.
        If source Is Nothing Then Return Nothing
        ' When dest is supplied, as from MoveCollection, its fields are overwritten in place and
        ' that same object is returned.
        If dest Is Nothing Then dest = New V50.Device.UserAuth.CUserInfo

        With dest
            ' 利用者設定データ
            If Not source.AuthUserSetting Is Nothing Then
                ' Nothing is passed as dest, so a new V50 setting replaces whatever dest held.
                ' This has to run before the card data copy and the refer-licence steps below,
                ' because they write into dest.AuthUserSetting.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            ' 認証データ
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' For biometric authentication the dest authentication data is left as it was,
                    ' and the card data in the user setting is not copied either.
                    If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                        ' ユニファイ生体認証でOPEとは共有していないカード情報は含めず

                    Else
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' The card data is copied from source.AuthUserSetting onto the setting
                        ' object created above, not onto the authentication data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If

                End With
            End If

            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any counters dest held, so counters are never
                ' merged with existing values.
                .AuthCounter = New V50.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0
                    .TotalCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is rebuilt element by element with fresh V50 counters; an empty
                    ' source list gives an empty V50 list.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New V50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    .TotalSizeCounterList = New V50.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            '権限グループに対する利用権限
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the refer-level switch and value are carried over from the source refer
                ' licence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            Dim referLicense As V50.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim i As Integer
                ' Twenty group entries numbered "1" to "20" are added, each with only ReferGroupNo
                ' set; no group settings are read from the source.
                For i = 1 To 20
                    referLicense = New V50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    referLicense.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(referLicense)
                Next

            End With

            ' The V40 edit flag is translated by Common.CCommon.GetEditFlag rather than assigned
            ' directly, since the two versions use different enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function


    ' *****************************************************************************************************
    ' メソッド名        ConvertAuthUserSetting()
    ' 機能              データをコピーする
    ' 返り値            変換後データ
    ' *****************************************************************************************************
    Public Shared Function ConvertAuthUserSetting(ByVal source As V40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V50.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a setting created here is also handed back through the argument.
        ' ConvertItem always passes Nothing, so it always gets a new object.
        If dest Is Nothing Then dest = New V50.Device.UserAuth.Parameter.CAuthUserSetting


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

            ' This tests the TrackName just copied from the source. A Nothing or empty name gives
            ' "Off", and any other name gives "On".
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' OPE側で自動連携を使用している場合、UNV側ではエンドユーザに手動による操作を無効にさせる自動連携の設定を行えると良い
                .SynchronizedTrack = "On"
            Else
                ' OPE側で自動連携の設定が無い/未使用の場合、UNV側では標準値（OPEの自動連携の標準設定に応じた設定）とする
                .SynchronizedTrack = "Off"
            End If

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Each enabled V40 function maps to "All" when BulkFunctionConvertTrueIsColor is
                ' True and to "BlackOnly" otherwise, and each disabled one maps to "Off". For
                ' example, copy enabled with the option False gives EnableCopy2 "BlackOnly".
                ' oAppOption is read only on the enabled branches.
                If source.FunctionLimit.IsEnablePrint = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        ' BW/Colorの初期値がオールカラーとなる
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        ' BW/Colorの初期値がオールカラーとなる
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        ' BW/Colorの初期値がオールカラーとなる
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        ' BW/Colorの初期値がオールカラーとなる
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        ' BW/Colorの初期値がオールカラーとなる
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' The limit groups below are copied field by field into the sub-objects dest already
            ' holds, rather than being replaced.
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

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the V50
            ' setting keeps whichever pair the source filled in.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With
        Return dest
    End Function


    ' *****************************************************************************************************
    ' メソッド名        ConvertTypeCounter()
    ' 機能              データをコピーする
    ' 返り値            変換後データ
    ' *****************************************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As V40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V50.Device.UserAuth.Parameter.CTypeCounter) As V50.Device.UserAuth.Parameter.CTypeCounter
        ' Callers in this class pass Nothing, so each call returns a new counter holding the
        ' source type and count.
        If dest Is Nothing Then dest = New V50.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ' *****************************************************************************************************
    ' メソッド名        ConvertSizeCounter()
    ' 機能              データをコピーする
    ' 返り値            変換後データ
    ' *****************************************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As V40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V50.Device.UserAuth.Parameter.CSizeCounter) As V50.Device.UserAuth.Parameter.CSizeCounter
        ' Works like ConvertTypeCounter, but copies the paper size code in place of the counter
        ' type.
        If dest Is Nothing Then dest = New V50.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function


End Class
End Namespace
