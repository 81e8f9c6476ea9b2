' Converts user authentication records from the V71 data objects to the V612 ones.
' CreateCollection builds a new destination list by calling ConvertItem with no target.
' MoveCollection instead writes into existing destination entries flagged Appended or Modified,
' pairing them in order with qualifying source users. ConvertItem uses ConvertAuthUserSetting for
' the settings block, and ConvertTypeCounter and ConvertSizeCounter for each counter list entry.
' Edit flags are translated through Common.CCommon.GetEditFlag, and the application options reach
' only the print-related function limit conversions.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV612.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V71toV612.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds a fresh V612 collection with one converted entry per source user, in source
        ''' order, so an empty source gives an empty list. Passing Nothing as the target makes
        ''' ConvertItem allocate each entry, and a Nothing source entry is added as Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
            Dim oUser As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo

            For Each oUser In sourceList
                destList.Add(ConvertItem(oUser, Nothing, oAppOption))
            Next

            Return destList

        End Function
        ''' <summary>
        ''' Updates existing destination entries in place and returns how many were written. It
        ''' first records the positions from intStartIndex onward whose edit flag is Appended or
        ''' Modified, then walks the source and gives each user flagged Registered or Appended to
        ''' the next recorded position. Example: five destination entries, intStartIndex 2,
        ''' positions 2 and 4 flagged; source users A Registered, B Deleted, C Appended, D Appended.
        ''' A goes into 2 and C into 4, D stops the loop, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim oUser As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo
            Dim intIndex() As Integer = Nothing
            Dim intIndexCounter As Integer = 0
            Dim intConutCounter As Integer = 0
            Dim intPos As Integer
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For intPos = intStartIndex To .Count - 1
                        Select Case .Item(intPos).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per match, so it stays Nothing when
                                ' no position matches, which the count check below guards against.
                                ReDim Preserve intIndex(intIndexCounter)
                                intIndex(intIndexCounter) = intPos
                                intIndexCounter += 1
                        End Select
                    Next

                    If intIndexCounter > 0 Then
                        ' Matching source users are paired with the recorded positions in order.
                        ' Users beyond intIndexCounter are not written.
                        For Each oUser In sourceList
                            Select Case oUser.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Stops once every recorded position has been filled, so
                                    ' intIndex is never read past its end.
                                    If intConutCounter >= intIndexCounter Then Exit For
                                    ' The returned object is discarded; the destination entry
                                    ' changes through the reference passed in.
                                    ConvertItem(oUser, destList.Item(intIndex(intConutCounter)), oAppOption)
                                    intConutCounter += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intConutCounter

        End Function
        ''' <summary>
        ''' Converts one user, filling dest when given or a new object otherwise, and returns it; a
        ''' Nothing source gives Nothing. source.AuthUserSetting must be set, since it is read
        ''' unconditionally here and in ConvertAuthUserSetting.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo
            With dest
                ' Nothing is passed as the target, so AuthUserSetting is always replaced by a new
                ' object, even when dest already had one; every later step that writes into it
                ' must therefore run after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then

                    With .UserAuthData
                        ' Authentication data is copied only for the exact string "CardAuth"; for
                        ' any other method dest keeps its existing UserAuthData contents.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' Written into the AuthUserSetting created above; moving this before
                            ' that assignment would lose the card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' When the source has no counters, dest keeps whatever AuthCounter it had;
                ' otherwise a new one replaces it.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intPos As Integer = 0

                        '----------------------------------------------------------
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt from scratch, converting entries one by one
                        ' in source order, so each source list must be non-null and an empty one
                        ' yields an empty destination list.
                        For intPos = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intPos), Nothing))
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                        Next
                        '----------------------------------------------------------
                        '----------------------------------------------------------
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intPos = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intPos), Nothing))
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                        Next
                        '----------------------------------------------------------
                        '----------------------------------------------------------
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intPos = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intPos), Nothing))
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                        Next
                        '----------------------------------------------------------
                        '----------------------------------------------------------
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intPos = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intPos), Nothing))
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                        Next
                        '----------------------------------------------------------
                        '----------------------------------------------------------
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which carries a size code
                        ' instead of a counter type.
                        For intPos = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intPos), Nothing))
                            '<<2016.01.04 (APOLLO-426 Device IC2.3の付属アプリケーション対応)>>
                        Next
                        '----------------------------------------------------------

                    End With
                End If

                ' The dot here refers to dest, not to the counter.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the level settings come from the source; the group list below is not
                    ' read from it.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups whose ReferGroupNo is the text "1" through "20", none
                    ' of them taken from the source.
                    For intPos As Integer = 1 To 20 Step 1
                        Dim tmpReferLicenceGroup As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        tmpReferLicenceGroup.ReferGroupNo = intPos.ToString
                        .ReferGroupList.Add(tmpReferLicenceGroup)
                    Next
                End With

                '<< 2014.07.29 IC2.1 IC2.3取り込み>>
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '<< 2014.07.29 IC2.1 IC2.3取り込み>>
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' dest is ByVal, so callers that passed an existing entry see the changes through the
            ' shared reference, while those that passed Nothing must use this return value.
            Return dest

        End Function
        ''' <summary>
        ''' Copies the settings block field by field into dest, allocating one when dest is Nothing;
        ''' because dest is ByRef, the caller's variable then refers to the new object. Nested
        ''' blocks such as TotalPrint, FunctionLimit and BoxNumberLimit are assigned into, not
        ''' created, here, so this relies on dest providing them.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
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

                '--------------
                .TotalPrint.Limit = source.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                '--------------
                '--------------
                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                .BwPrint.IsPrint = source.BwPrint.IsPrint
                .BwPrint.Limit = source.BwPrint.Limit
                '--------------
                '--------------
                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint
                .ColorPrint.Limit = source.ColorPrint.Limit
                '--------------
                '--------------
                .ColorSend.IsSend = source.ColorSend.IsSend
                '--------------
                '--------------
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '<<2015.01.28 (APOLLO-567 OHV3.0_ユーザー機能制限のopeサービス連携)>>
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '<<2015.01.28 (APOLLO-567 OHV3.0_ユーザー機能制限のopeサービス連携)>>

                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV71toV612forPrint(source.FunctionLimit.EnableCopy2, oAppOption)        '<<Grosse対応>><2014.08.28>>
                    ' These settings, the copy one just above included, are mapped through
                    ' CCommon.ConvertFunctionLimitV71toV612forPrint with oAppOption, the only
                    ' place the options are used; EnableScan2 and EnableFaxSend2 below are copied
                    ' unchanged.
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV71toV612forPrint(source.FunctionLimit.EnablePrint2, oAppOption)      '<<Grosse対応>><2014.08.28>>
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV71toV612forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)  '<<Grosse対応>><2014.08.28>>

                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                '--------------
                '--------------
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they stand.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '--------------
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing; source must not
        ''' be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for a size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function
    End Class
End Namespace
