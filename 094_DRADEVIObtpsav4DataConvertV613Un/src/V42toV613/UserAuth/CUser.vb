' Builds V613 user records from V42 ones. CreateCollection makes a new record for each source
' entry. MoveCollection writes flagged source entries into flagged slots of an existing list. Both
' go through ConvertItem, which rebuilds the setting block with ConvertAuthUserSetting and the
' counters through ConvertTypeCounter and ConvertSizeCounter before appending a fixed run of
' refer-licence groups. The CAppOption value is passed down to ConvertAuthUserSetting, where
' BulkFunctionConvertTrueIsColor decides whether an enabled function maps to "All" or "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter


Namespace V42toV613.UserAuth
    ''' <summary>
    ''' Converts V42 user-authentication records into the V613 model, covering settings, card data,
    ''' counters and refer-licence groups.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' データの変更
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection

            ' Every source entry becomes a fresh V613 record in source order. An empty source gives
            ' an empty collection, and a Nothing entry is added as Nothing.
            Dim calProcess As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
            For Each oUserInfo As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create the record.
                calProcess.Add(CUser.ConvertItem(oUserInfo, Nothing, oAppOption))
            Next
            Return calProcess

        End Function

        ''' <summary>
        ''' Overwrites existing destination records in place and returns how many were written.
        ''' Target slots are the entries from intStartIndex on that are flagged Appended or
        ''' Modified, and source entries flagged Appended, Deleted or Modified fill them in order.
        ''' Example: with intStartIndex 2 and dest flags Modified, Deleted, Appended at indices 2 to
        ''' 4, the slots are {2, 4}. If the source holds Deleted, Registered, Modified, Appended,
        ''' then Deleted goes to 2, Registered is skipped, Modified goes to 4, Appended triggers the
        ''' exit, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              ) As Integer

            Dim intListIndex As Integer
            Dim intCount As Integer
            ' intIndex stays Nothing until the first matching slot; ReDim Preserve then grows it
            ' by one per match, so its length equals intCount.
            Dim intIndex() As Integer = Nothing
            ' intUpdateCount is both the number of records written so far and the position in
            ' intIndex of the next slot to fill.
            Dim intUpdateCount As Integer

            intCount = 0
            intUpdateCount = 0
            With destList
                ' Nothing is done when intStartIndex is past the last index. With 5 entries, a
                ' start of 3 scans indices 3 and 4, and a start of 4 scans index 4 only.
                If (intStartIndex <= .Count - 1) Then
                    '追加もしくは更新が必要なデータのリストを作成
                    For intListIndex = intStartIndex To .Count - 1
                        Select Case .Item(intListIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended _
                                , DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intIndex(intCount)
                                intIndex(intCount) = intListIndex
                                intCount = intCount + 1
                            Case Else
                        End Select
                    Next

                    If (intCount > 0) Then
                        '再設定するデータがある場合
                        For Each oUserInfo As bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                            '追加、削除、更新のみの処理
                            Select Case oUserInfo.EditFlag
                                ' Delete-flagged source entries also take a destination slot. The
                                ' flagged source entries beyond the collected indices are not
                                ' written.
                                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted _
                                    , DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '値をコピー
                                    If intUpdateCount >= intCount Then Exit For
                                    ' ConvertItem writes into the object already held by the list,
                                    ' so the return value is not kept.
                                    CUser.ConvertItem(oUserInfo, destList.Item(intIndex(intUpdateCount)), oAppOption)
                                    intUpdateCount = intUpdateCount + 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' 0 when no slot was found or no source entry qualified.
            Return intUpdateCount
        End Function

        ''' <summary>
        ''' Properyごとの値の移行
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then Return Nothing
            Dim i As Integer
            Dim outLicenceGroup As CUserReferLicenceGroup

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo
            End If

            With dest
                ' A new setting object always replaces the existing AuthUserSetting, so settings
                ' on a reused dest are not merged with the source.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If (source.UserAuthData IsNot Nothing) Then
                    Dim pUserAuthData As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CUserAuthData _
                                        = .UserAuthData
                    ' Card data is copied only when the source method equals "CardAuth"; otherwise
                    ' dest.UserAuthData keeps its existing values. The values go into the object
                    ' dest already holds, which must therefore not be Nothing.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        pUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        pUserAuthData.AuthNo = source.UserAuthData.AuthNo
                        pUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                        pUserAuthData.AuthData = source.UserAuthData.AuthData
                        pUserAuthData.CardType = source.UserAuthData.CardType
                        ' CardAuthData is set here on the setting object created just above,
                        ' because ConvertAuthUserSetting does not copy it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                    End If
                End If

                ' All five source counter lists must be non-Nothing.
                If (source.AuthCounter IsNot Nothing) Then
                    '20121022 15度対応
                    dest.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthCounter
                    With dest.AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'counterの追加
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each of the five lists is rebuilt element by element in source order,
                        ' and an empty source list gives an empty collection.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '主機能制限(20101019追加) ---------------------------------------
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is written onto the AuthUserSetting created above, because
                    ' ConvertAuthUserSetting does not copy ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referNo As Integer = 1
                    ' The body runs before the test, so groups numbered "1" to "20" are appended;
                    ' after "20" is added, referNo becomes 21 and the loop ends. Only ReferGroupNo
                    ' is set, and no group data is read from the source.
                    Do
                        outLicenceGroup = New CUserReferLicenceGroup
                        outLicenceGroup.ReferGroupNo = referNo.ToString
                        .ReferGroupList.Add(outLicenceGroup)    '20120308 no#75441

                        referNo = referNo + 1
                    Loop While referNo <= 20
                End With
                ' GetEditFlag supplies the V613 edit flag from the source flag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the identity, password, track and limit fields one to one and derives
        ''' SynchronizedTrack and the five Enable*2 fields. source and every sub-object it reads
        ''' must be non-Nothing. oAppOption is read only for functions whose source flag is True.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
                                                          ByVal source As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                          ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
            End If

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

                ' Tests the TrackName just copied: Nothing or empty gives "Off", and any other
                ' text gives "On".
                If (Not String.IsNullOrEmpty(.TrackName)) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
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

                    ' The five Enable*2 fields follow one rule: a disabled function gives "Off",
                    ' and an enabled one gives "All" when BulkFunctionConvertTrueIsColor is True,
                    ' else "BlackOnly". Example: IsEnableCopy True with the option False gives
                    ' EnableCopy2 "BlackOnly", while IsEnableFaxSend False gives "Off" whatever
                    ' the option says.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"

                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' The limit blocks from here on are copied field by field into the sub-objects
                ' dest already holds.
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
        ''' Copies the counter type and count, and source must be non-Nothing. Because dest is
        ''' ByRef, a variable passed as Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                                           ByVal source As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count, and source must be non-Nothing. Because dest is ByRef, a
        ''' variable passed as Nothing receives the new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                                           ByVal source As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
