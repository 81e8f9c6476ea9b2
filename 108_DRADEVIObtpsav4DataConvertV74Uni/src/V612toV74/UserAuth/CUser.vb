' Converts user-authentication records from the V612 data objects into the V74 ones.
' CreateCollection builds a new V74 collection, while MoveCollection writes converted source items
' into destination entries already flagged as appended or modified; both call ConvertItem once per
' record. ConvertItem hands the per-user settings to ConvertAuthUserSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter. It then writes card data and refer-licence values
' onto the settings object it just received. IsMonochrome only changes how the copy, print and
' print-send permission values are carried over.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin

Namespace V612toV74.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                ByVal IsMonochrome As Boolean) _
            As DataObjectV74.Device.UserAuth.CUserInfoCollection
            ' Every source item is converted into a fresh V74 object, because no destination is
            ' passed. A Nothing item makes ConvertItem return Nothing, and that Nothing is what
            ' gets added.
            Dim retVal As New DataObjectV74.Device.UserAuth.CUserInfoCollection
            For Each item As DataObjectV612.Device.UserAuth.CUserInfo In sourceList
                retVal.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next item
            Return retVal
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                            ByVal IsMonochrome As Boolean) _
                                            As Integer
            ' Positions in destList, from intStartIndex on, whose entries are flagged Appended or
            ' Modified. These are the only slots MoveCollection overwrites.
            Dim editIndexes() As Integer = Nothing
            Dim intEditIndexCnt As Integer = 0
            Dim intSourceCnt As Integer = 0

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array by one element per match and keeps
                            ' the earlier indexes, so editIndexes stays in ascending destination
                            ' order.
                            ReDim Preserve editIndexes(intEditIndexCnt)
                            editIndexes(intEditIndexCnt) = i
                            intEditIndexCnt = intEditIndexCnt + 1
                    End Select
                Next i

                ' Example: intStartIndex 1 with Appended or Modified entries at 2 and 4 gives
                ' editIndexes {2, 4}. Source items flagged Deleted, Appended, Modified and
                ' Registered then go as follows: the first is written into slot 2, the second is
                ' skipped, the third is written into slot 4, and the loop stops at the fourth. The
                ' method returns 2.
                If intEditIndexCnt > 0 Then
                    For Each item As DataObjectV612.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Source items and edited destination slots are paired by
                                ' position: the n-th source item flagged Delete, Normal or Update
                                ' fills the n-th collected slot. Source items flagged Add take no
                                ' slot. Qualifying items beyond the last slot are not converted.
                                If intSourceCnt >= intEditIndexCnt Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed. It still replaces that entry's
                                ' AuthUserSetting object, and its AuthCounter object when the
                                ' source has one, rather than updating them.
                                ConvertItem(item, destList(editIndexes(intSourceCnt)), oAppOption, IsMonochrome)
                                intSourceCnt = intSourceCnt + 1
                        End Select
                    Next item
                End If
            End If
            ' The result is the number of destination slots overwritten, which never exceeds the
            ' number of edited slots found.
            Return intSourceCnt
        End Function

        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) _
                                            As DataObjectV74.Device.UserAuth.CUserInfo
            ' A Nothing source gives Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' With no destination a new object is created; otherwise the caller's object is
            ' modified and returned.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CUserInfo
            End If
            ' AuthUserSetting is assigned first because the card-data and refer-licence steps
            ' below write into dest.AuthUserSetting. Done in the other order, those values would
            ' sit on the old object and be lost when ConvertAuthUserSetting's new object is
            ' assigned.
            With dest

                ' ユーザー設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ' ユーザー認証データ
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for the "CardAuth" method. For any other method
                        ' the destination's UserAuthData, including its DeviceAuthMethod, keeps
                        ' whatever it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so it is carried
                            ' over here, and only for card authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' カウンター
                If source.AuthCounter IsNot Nothing Then
                    ' When the source has a counter, a new V74 counter replaces the destination's.
                    ' When the source has none, the destination's existing AuthCounter is left as
                    ' it was.
                    .AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim len As Integer = 0
                        ' 合計部数
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is rebuilt from an empty collection, so a reused destination
                        ' keeps no earlier entries. An empty source list gives Count - 1 = -1, so
                        ' the loop does not run. A source list of three entries converts indexes 0
                        ' to 2 into three new counters.
                        For len = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(len), Nothing))
                        Next
                        ' コピー
                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For len = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(len), Nothing))
                        Next
                        ' プリント
                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For len = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(len), Nothing))
                        Next
                        ' スキャンFax
                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For len = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(len), Nothing))
                        Next
                        ' 合計大きさ別部数
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For len = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(len), Nothing))
                        Next
                    End With
                End If

                ' ユーザー参照権設定
                Dim referLevelSetting As DataObjectV74.Device.UserAuth.Parameter.CUserReferLevelSetting = .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The refer-level values are copied here because ConvertAuthUserSetting does not
                ' carry ReferLicence. They land on the settings object assigned at the top of this
                ' block.
                referLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                referLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                Dim referGroupSetting As DataObjectV74.Device.UserAuth.Parameter.CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty refer groups numbered "1" to "20" are appended to the newly assigned
                ' settings. Only their group numbers are set; no source group data is copied.
                For i As Integer = 1 To 20
                    Dim group As New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    group.ReferGroupNo = i.ToString
                    referGroupSetting.ReferGroupList.Add(group)
                Next

                referGroupSetting = Nothing
                ' The edit flag goes through Common.CCommon.GetEditFlag rather than a direct
                ' assignment, since source and destination use different EEditFlag enums.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the per-user settings field by field into dest, creating it when Nothing. Because
        ''' dest is ByRef, a Nothing passed in a variable is replaced by the new object in the
        ''' caller too. ReferLicence and CardAuthData are not copied here; ConvertItem handles them.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                        ByVal IsMonochrome As Boolean) _
                                                        As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Only the IsSend switch of ColorSend is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    ' In monochrome mode a "BlackOnly" copy, print or print-send permission
                    ' becomes "All", and any other value passes through unchanged. Example:
                    ' IsMonochrome True with EnableCopy2 "BlackOnly" gives "All", while "None"
                    ' stays "None".
                    If Not IsMonochrome Then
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
                    ' Scan and fax-send permissions are copied unchanged whatever IsMonochrome
                    ' says.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' from its same-named source member.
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
        ''' Creates dest when Nothing, then copies the counter type and count. ConvertItem always
        ''' passes Nothing, so every list entry becomes a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, carrying the size code in place of the
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
