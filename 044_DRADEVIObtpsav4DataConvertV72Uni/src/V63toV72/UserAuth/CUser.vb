' Converts V63 user-authentication records into V72 records. CreateCollection builds a new V72
' collection by passing each source record to ConvertItem with no target. MoveCollection instead
' reuses qualifying entries already in a V72 collection as targets. ConvertItem does the main
' work: it rebuilds the user setting through ConvertAuthUserSetting, copies card data, rebuilds
' the counter lists through ConvertTypeCounter and ConvertSizeCounter, seeds the refer-group
' entries and maps the edit flag. IsMonochrome is passed down to ConvertAuthUserSetting, where it
' changes three function-limit values.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V63toV72.UserAuth
''' <summary>
''' Holds only Shared functions and no fields, so calls keep no state between them.
''' </summary>
Public Class CUser
    ''' ----------------------------------------------------------------------
    ''' <summary>
    ''' リストの作成
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換後リスト</returns>
    ''' ----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As CUserInfoCollection

        Dim retDest As New CUserInfoCollection

        For Each target As DataObjectV63.Device.UserAuth.CUserInfo In sourceList
            ' Each source element becomes a new CUserInfo, because the target passed is Nothing. A
            ' Nothing element still adds an entry, and that entry is Nothing, since ConvertItem
            ' returns Nothing for a Nothing source.
            retDest.Add(UserAuth.CUser.ConvertItem(target, Nothing, oAppOption, IsMonochrome))
        Next
        Return retDest
    End Function
    ''' ----------------------------------------------------------------------
    ''' <summary>
    ''' リストへの書き込み
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">書き込みを行うリスト</param>
    ''' <returns>処理件数</returns>
    ''' ----------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV63.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption, _
                                          ByVal IsMonochrome As Boolean _
                                          ) As Integer

        ' Collects the destList indexes that may be overwritten, growing one slot per match. It
        ' stays Nothing when no entry qualifies, and the guard on intMoveIndexCount then keeps it
        ' from being read.
        Dim intMoveIndexes() As Integer = Nothing
        Dim intMoveIndexCount As Integer = 0
        Dim intMoveCount As Integer = 0
        Dim intIndex As Integer

        With destList
            ' Slots are searched only when intStartIndex is at most the last index. Otherwise
            ' nothing is written and 0 is returned.
            If intStartIndex < .Count Then

                For intIndex = intStartIndex To .Count - 1
                    ' Only entries flagged Appended or Registered become targets. For example,
                    ' with 5 entries, intStartIndex 2, and entries 2 and 4 flagged that way, the
                    ' slots are {2, 4}.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered

                            ReDim Preserve intMoveIndexes(intMoveIndexCount)
                            intMoveIndexes(intMoveIndexCount) = intIndex
                            intMoveIndexCount += 1
                    End Select
                Next

                If intMoveIndexCount > 0 Then
                    For Each target As DataObjectV63.Device.UserAuth.CUserInfo In sourceList
                        ' Only source items flagged NotRegistered, Deleted or Modified are
                        ' written. Items with any other flag are skipped and use up no slot.
                        Select Case target.EditFlag
                            Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                 DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Stops once every slot is filled. With slots {2, 4} and three
                                ' qualifying source items, the first two go to entries 2 and 4,
                                ' and the third ends the loop.
                                If intMoveCount >= intMoveIndexCount Then Exit For
                                ' ConvertItem updates the existing entry object in place, so the
                                ' entry keeps its position in destList and the returned reference
                                ' is not needed.
                                ConvertItem(target, .Item(intMoveIndexes(intMoveCount)), oAppOption, IsMonochrome)
                                intMoveCount += 1
                        End Select
                    Next

                End If

            End If
        End With
        ' The result counts the source items written, which is never more than the number of
        ' collected slots.
        Return intMoveCount
    End Function
    ''' ----------------------------------------------------------------------
    ''' <summary>
    ''' [ユーザー]情報変換
    ''' </summary>
    ''' <param name="source">変換元[ユーザー]情報</param>
    ''' <param name="dest">新型[ユーザー]情報</param>
    ''' <returns>新型[ユーザー]情報</returns>
    ''' ----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.UserAuth.CUserInfo, _
                                       ByVal dest As CUserInfo, _
                                       ByVal oAppOption As CAppOption, _
                                       ByVal IsMonochrome As Boolean _
                                       ) As CUserInfo

        Dim retDest As CUserInfo

        ' A Nothing source returns Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then
            retDest = Nothing
        Else
            ' A supplied dest is changed in place and is the same object returned.
            If dest Is Nothing Then dest = New CUserInfo
            retDest = dest

            With retDest
                ' AuthUserSetting is always replaced by a new object, so any setting already on a
                ' supplied dest is discarded. This must come before the later steps that write
                ' CardAuthData and the refer-licence values into dest.AuthUserSetting.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    ' UserAuthData is not created here, so the target must already hold one.
                    With .UserAuthData
                        ' For any method other than "CardAuth", the target's UserAuthData,
                        ' including DeviceAuthMethod, keeps the values it already had.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            ' 紐付情報：[デバイス認証方式]が"CardAuth"の場合のみコピーする
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Writes into the setting created a few lines above. Because it runs
                            ' after that replacement, the card data is not lost.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counter, the target's AuthCounter is left as it was.
                ' Otherwise it is replaced by a new CAuthCounter.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intCount As Integer = 0

                        '合計
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each counter list is rebuilt with new counter objects, one for each
                        ' source item, in source order. The source lists are read without a
                        ' Nothing check.
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
                        Next

                        'コピー
                        .CopyCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
                        Next

                        '印刷
                        .PrintCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
                        Next

                        'スキャン/FAX
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
                        Next

                        '積算紙サイズ
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' and count instead of the counter type.
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(UserAuth.CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
                        Next

                    End With
                End If

                '参照権　追加に伴い、デフォルト値を適用、追加された項目のみ破棄
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the level setting is copied from the source.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim targetReferLicenceGroup As CUserReferLicenceGroup
                    ' The source group list is never read. Twenty new groups numbered "1" to "20"
                    ' are appended, each keeping its construction defaults, so the group settings
                    ' go back to those defaults. Add places them after any groups the new setting
                    ' already holds.
                    For intCount As Integer = 1 To 20
                        targetReferLicenceGroup = New CUserReferLicenceGroup
                        targetReferLicenceGroup.ReferGroupNo = intCount.ToString()
                        .ReferGroupList.Add(targetReferLicenceGroup)
                    Next
                End With

                ' CCommon.GetEditFlag maps the V63 flag to a V72 flag, and that value is what
                ' MoveCollection looks at on a later pass.
                .EditFlag = DataConvertV72.UnityToUnity.V63toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
        End If

        Return retDest
    End Function
    ''' ----------------------------------------------------------------------
    ''' <summary>
    ''' [認証デバイス・ユーザー設定]情報変換
    ''' </summary>
    ''' <param name="source">変換元[認証デバイス・ユーザー設定]情報</param>
    ''' <param name="dest">新型[認証デバイス・ユーザー設定]情報</param>
    ''' <returns>新型[認証デバイス・ユーザー設定]情報</returns>
    ''' ----------------------------------------------------------------------
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption, _
                                                  ByVal IsMonochrome As Boolean _
                                                  ) As CAuthUserSetting

        ' dest is ByRef, so an object created here also reaches the caller's variable. ConvertItem
        ' passes a literal Nothing and uses only the return value. The source must not be Nothing,
        ' because its members are read without a check.
        If dest Is Nothing Then dest = New CAuthUserSetting

        ' The nested objects such as TotalPrint, BwPrint and FunctionLimit are not created here.
        ' They must already exist on dest.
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
            .AccountStop = source.AccountStop

            ' TotalPrint carries only the limit fields, with no IsPrint flag as the
            ' black-and-white and colour settings have.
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

            ' Only IsSend is carried over for colour sending.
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
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' For a colour device, the three values are copied unchanged. For a monochrome
                ' device, "BlackOnly" becomes "All"; for example, EnableCopy2 "BlackOnly" becomes
                ' "All", while any other value, such as "All", is copied unchanged.
                If Not (IsMonochrome) Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' Scan and fax-send values are copied as they are, whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            ' Both field pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied, so the target
            ' holds both forms of the box limit.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter

        ' dest is ByRef, so a counter created here is also stored in the caller's variable.
        ' ConvertItem passes Nothing and uses only the return value.
        If dest Is Nothing Then dest = New CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function
    ''' ----------------------------------------------------------------------
    ''' <summary>
    ''' [サイズカウンタ]情報変換
    ''' </summary>
    ''' <param name="source">変換元[サイズカウンタ]情報</param>
    ''' <param name="dest">新型[サイズカウンタ]情報</param>
    ''' <returns>新型[サイズカウンタ]情報</returns>
    ''' ----------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter

        ' Works the same way as ConvertTypeCounter: it creates a target when given Nothing and
        ' copies the size code and count into it.
        If dest Is Nothing Then dest = New CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
