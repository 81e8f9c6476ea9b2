' Converts user authentication records from V521 data objects into V53 data objects.
' CreateCollection builds a new V53 list by converting every source entry. MoveCollection instead
' overwrites existing V53 entries in place, pairing source entries with target slots in order.
' Both send each entry through ConvertItem, which hands the settings block to
' ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. The
' oAppOption and IsMonochrome arguments are passed down unchanged; only ConvertAuthUserSetting
' reads IsMonochrome, and none of the shown methods reads oAppOption.
Namespace V521toV53.UserAuth
    ''' <summary>
    ''' Has no fields and only Shared functions, so each call depends only on its arguments.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' CUserInfoCollectionの作成
        ''' </summary>
        ''' <param name="sourceList">旧情報</param>
        ''' <returns>新情報</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' Adds one entry per source entry, in source order, because no entry is filtered out
            ' here.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            Dim userInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo
            For Each userInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V53 object. A Nothing
                ' source entry comes back as Nothing and is passed to Add as it is.
                destList.Add(CUser.ConvertItem(userInfo, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' CUserInfoCollectionの情報更新
        ''' </summary>
        ''' <param name="sourceList">旧情報</param>
        ''' <param name="destList">新情報</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>更新数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            '更新対象抽出
            Dim i As Integer
            ' intTgtAry holds the dest indexes chosen as targets and intTgtCount their number. The
            ' array starts as Nothing and grows by one slot per match through ReDim Preserve.
            Dim intTgtCount As Integer
            Dim intTgtAry() As Integer = Nothing
            intTgtCount = 0
            Dim intActCount As Integer = 0
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' Only Modified and REGISTERED dest entries become targets; entries with any other
                ' flag are skipped. Example: with a start of 2 and flags Modified, Deleted,
                ' REGISTERED at indexes 2 to 4, the targets are 2 and 4.
                For i = intStartIndex To destList.Count - 1
                    '編集フラグを基に更新対象決定
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intTgtAry(intTgtCount)
                            intTgtAry(intTgtCount) = i
                            intTgtCount += 1
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.REGISTERED
                            ReDim Preserve intTgtAry(intTgtCount)
                            intTgtAry(intTgtCount) = i
                            intTgtCount += 1
                    End Select
                Next

                '更新対象数分データを更新する
                If intTgtCount > 0 Then
                    ' Source entries are paired with targets strictly in order: the k-th source
                    ' entry with a matching flag goes to the k-th target index. With targets 2 and
                    ' 4 and three matching source entries, the first two are written and 2 is
                    ' returned.
                    For Each userInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo In sourceList
                        '編集フラグチェック
                        Select Case userInfo.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.REGISTERED, _
                            DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The return value is ignored because ConvertItem updates the
                                ' given dest object in place. Once intTgtCount slots are used, the
                                ' remaining sources are not written.
                                If intActCount >= intTgtCount Then Exit For
                                ConvertItem(userInfo, destList.Item(intTgtAry(intActCount)), oAppOption, IsMonochrome)
                                intActCount += 1
                        End Select
                    Next
                End If
            End If

            ' The count of dest entries overwritten, never more than intTgtCount.
            Return intActCount
        End Function

        ''' <summary>
        ''' UserInfo Conversion
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>UserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' A missing source gives Nothing without touching dest, so a dest passed in by
            ' MoveCollection stays as it was.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' When dest is given, that object is updated and returned, so callers may ignore the
            ' return value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is always replaced by a newly built object because Nothing is
                ' passed as its dest. Every later write to .AuthUserSetting must come after this
                ' line, or this assignment would discard it.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If (Not source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Authentication data is copied only when the method string equals
                        ' "CardAuth"; for any other method, dest.UserAuthData keeps its existing
                        ' values. dest.UserAuthData is dereferenced without a check, so it must
                        ' already exist.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData belongs to AuthUserSetting, so it is set through dest
                            ' after the replacement above, and only in the card branch.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' When the source has no counter block, dest.AuthCounter keeps whatever it already
                ' held; otherwise it is replaced by a new one.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        ' Each of the five counter lists is rebuilt from scratch with freshly
                        ' converted items, so no counter object is shared between the two
                        ' versions. The source lists must be non-null.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' Refer level values are written onto the new AuthUserSetting built at the top of
                ' this block.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim group As Integer
                    ' Appends twenty groups numbered "1" to "20" with only ReferGroupNo set; no
                    ' group data is read from the source.
                    For group = 1 To 20
                        Dim ugp As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ugp.ReferGroupNo = group.ToString
                        .ReferGroupList.Add(ugp)
                    Next
                End With

                ' The edit flag is translated by CCommon.GetEditFlag rather than copied, because
                ' the V521 and V53 flag enums are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSetting Conversion
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>CAuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a newly created object is also stored in the caller's
            ' variable; the callers in this file pass Nothing and use the return value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            ' Nested blocks such as FunctionLimit, TotalPrint and BoxNumberLimit are written into
            ' dest's existing sub-objects, so these must already exist on dest and be non-null on
            ' the source.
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
                .SynchronizedTrack = source.SynchronizedTrack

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
                    ' In monochrome mode the value "BlackOnly" for copy, print and print-send
                    ' becomes "All", and any other value is copied unchanged. Example: with
                    ' IsMonochrome True, EnablePrint2 "BlackOnly" becomes "All"; with IsMonochrome
                    ' False it stays "BlackOnly".
                    If IsMonochrome = False Then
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
                    ' Scan and fax-send limits are copied as they are in both modes.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, with
                ' no conversion between them.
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
        ''' TypeCountern Conversion
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Copies counter type and count; an existing dest is overwritten in place and also
            ' returned.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' SizeCountern Conversion
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Copies size code and count; an existing dest is overwritten in place and also
            ' returned.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
