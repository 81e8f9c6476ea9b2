' Converts user-authentication records from the V72 data objects into their V63 counterparts. It
' either builds a fresh V63 collection or writes converted data over chosen entries of an existing
' one. CreateCollection and MoveCollection both pass each user record to ConvertItem, which hands
' the settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Helpers that take a destination create one when it is Nothing and otherwise
' fill the given object in place, so MoveCollection can update destination entries without
' replacing them. Edit flags are mapped between the two enum sets, and some function-limit values
' pass through CCommon helpers that also take the application options.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV63.Common

Namespace V72toV63.UserAuth
''' <summary>
''' Holds only shared conversion functions and no fields, so calls need no setup or ordering.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' Builds a new V63 collection with one newly created entry per source entry, in source order,
    ''' and an empty source gives an empty collection. A Nothing source entry is added as Nothing,
    ''' because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
        Dim retVal As New CUserInfoCollection()

        For Each itm As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
            retVal.Add(ConvertItem(itm, Nothing, oAppOption))
        Next

        Return retVal
    End Function

    ''' <summary>
    ''' Overwrites existing destination entries instead of adding new ones, and returns how many
    ''' source entries were written. Example: destination flags from index 2 are Modified, None,
    ''' Deleted, so the target slots are {2, 4}. Source flags Registered, None, Deleted, Appended
    ''' then write the first to slot 2, skip the second, write the third to slot 4 and stop,
    ''' returning 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As CAppOption) As Integer

        'Edit項目がEDIT,DELETEのものだけを集めた配列を作り、存在しなければ処理を抜ける。
        Dim intCopyIndex() As Integer = Nothing
        ' Number of target slots collected, which is also the length of intCopyIndex once the scan
        ' ends.
        Dim intCCount As Integer = 0
        ' Number of source entries written so far. It is also the next position to read in
        ' intCopyIndex and the value returned.
        Dim intCount As Integer = 0

        With destList
            ' The scan runs only when intStartIndex is at most Count - 1, so at least one entry
            ' must lie at or after it; otherwise 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For idx As Integer = intStartIndex To .Count - 1
                    Select Case .Item(idx).EditFlag
                        Case EEditFlag.Modified, EEditFlag.Deleted
                            ' Grows the index array by one slot per match while keeping earlier
                            ' entries, so it stays Nothing when no entry matches.
                            ReDim Preserve intCopyIndex(intCCount)
                            intCopyIndex(intCCount) = idx
                            intCCount += 1
                        Case Else
                    End Select
                Next

                ' With no target slot, intCopyIndex is still Nothing, so this check keeps the
                ' source loop from indexing into it.
                If intCCount > 0 Then
                    ' Matching source entries fill the collected slots one by one. None, Add or
                    ' Delete entries past the last collected slot are left out.
                    For Each itm As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                        Select Case itm.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Checked before writing, so intCopyIndex is never read past its
                                ' last element and the surplus entry is not counted.
                                If intCount >= intCCount Then Exit For
                                ' The existing destination entry is passed as the target, so
                                ' ConvertItem fills that object in place and its return value is
                                ' not needed here.
                                ConvertItem(itm, destList(intCopyIndex(intCount)), oAppOption)
                                intCount += 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        ' Zero when no target slot was found or no source entry had a qualifying flag.
        Return intCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source and otherwise the filled destination, which is created
    ''' when dest is Nothing. The settings block is always rebuilt, card data is copied only for
    ''' card authentication, and the counter block is replaced whenever the source has one.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                      ByVal dest As CUserInfo, _
                                      ByVal oAppOption As CAppOption) As CUserInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting create a new settings object, so
            ' settings already held by dest are replaced, not merged. The later card and
            ' reference-licence steps write into this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Only the method value "CardAuth" copies the card fields. Any other method
                    ' leaves the destination's UserAuthData as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Copied onto the settings object just built by ConvertAuthUserSetting,
                        ' which does not set CardAuthData itself.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has no counter block, dest keeps whatever AuthCounter it already
            ' held.
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object and new lists are built on every call. Counters already in
                ' dest are therefore replaced rather than added to, and each entry is a new object
                ' made by the converters.
                .AuthCounter = New CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim idx As Integer = 0

                    '集計回数リスト
                    .TotalCounterList = New CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                    Next

                    '集計用紙サイズリスト
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With
            End If

            '閲覧ライセンス設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the level flag and level value come from the source's reference licence,
                ' because ConvertAuthUserSetting does not touch the reference licence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '閲覧ライセンスグループ設定
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oReferGroup As CUserReferLicenceGroup
                ' Appends twenty groups numbered "1" through "20" as strings. No group data is
                ' read from the source, so only this numbering reaches the destination.
                For ii As Integer = 1 To 20
                    oReferGroup = New CUserReferLicenceGroup()
                    oReferGroup.ReferGroupNo = ii.ToString()
                    .ReferGroupList.Add(oReferGroup)
                Next
            End With

            ' The V72 edit flag is mapped to the V63 enum through CCommon, because the two enum
            ' types differ.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    '総合設定
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                   ByRef dest As CAuthUserSetting,
                                                   ByVal oAppOption As CAppOption) As CAuthUserSetting

        ' dest is ByRef, so a caller that passes a Nothing variable receives the new object.
        ' ConvertItem passes a literal Nothing and uses the return value instead. source and its
        ' nested blocks are read without checks.
        If dest Is Nothing Then
            dest = New CAuthUserSetting
        End If

        With dest
            ' Most fields are copied one to one. Only three function-limit values are transformed,
            ' and the reference licence is left to ConvertItem.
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

                ' The copy, print and print-send limits go through a CCommon helper that also
                ' receives the application options. The scan and fax-send limits below are copied
                ' unchanged.
                .EnableCopy2 = CCommon.ConvertFunctionLimitV72toV63forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV72toV63forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV72toV63forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so both
            ' forms reach the V63 object.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With
        Return dest
    End Function

    '集計回数
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As CTypeCounter) As CTypeCounter

        ' Reuses the given counter or creates one, then copies the counter type and count.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    '集計用紙サイズ
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As CSizeCounter) As CSizeCounter

        ' Follows the same pattern as ConvertTypeCounter for paper-size counters, copying the size
        ' code and count into a reused or new object.
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
